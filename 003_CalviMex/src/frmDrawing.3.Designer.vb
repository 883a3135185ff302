Partial Class frmDrawing
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrawing))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
		Me.tbLayer = New System.Windows.Forms.ToolStrip()
		Me._tbLayer_Button1 = New System.Windows.Forms.ToolStripButton()
		Me._tbLayer_Order = New System.Windows.Forms.ToolStripButton()
		Me.tbLineType = New System.Windows.Forms.ToolStrip()
		Me._tbLineType_Button1 = New System.Windows.Forms.ToolStripButton()
		Me.tbLineWeight = New System.Windows.Forms.ToolStrip()
		Me._tbLineWeight_Button1 = New System.Windows.Forms.ToolStripButton()
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuTep = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTaoMoi = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTep0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuMotep = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMotepanh = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDocToaDoTuTep = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTep1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSave_as = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuXemtruockhiin = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuInan = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTep3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuOldfile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTep4 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuThoat = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSoanthao = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuRedo = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSoanthao0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuCat = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSaochep = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDan = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuXoa = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHienthi = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMove = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuZoom = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuZoomW = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuZoomIn = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuZoomOut = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuZoomE = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuZoomPre = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewTop = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewBottom = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewLeft = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewRight = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewFront = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewBack = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewSW = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewSE = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewNE = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuViewNW = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuViewOption = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFormat = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuLayer = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuLayer_Order = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuColor = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuLineTyle = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuLineWeight = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFomat0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuTextStyle = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDimensionStyle = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnyPointStyle = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMlineStyle = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFomat1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuBlock = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPage = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDraw = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuLine = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMline = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDraw0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuPolyline = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPolygon = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuRect = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDraw1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuArc = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuArc3Points = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawArc0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDrawArcSCE = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawArcSCA = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawArcSCL = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawArc1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDrawArcSEA = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawArcSED = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawArcSER = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawArc2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDrawArcCSE = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawArcCSA = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawArcCSL = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawArc3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDrawArcContinute = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawCir = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawCirCR = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawCirCD = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawCir2Point = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawCir3Point = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawSpline = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuEllip = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDraw2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuPoint = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuText = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawMText = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawSText = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawHatch = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDraw3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDrawCreatBlock = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDrawInsertBlock = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuCongcu = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuKichthuoc = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuLinear = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuAligned = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOrdinate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuRadius = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDiameter = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuAngular = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDimension0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuLeader = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDimension1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuDimension = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTools0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuInquiry = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDistance = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuArea = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTools1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSelID = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSelUserdata = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSelText = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSelPoint = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSelRec = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSelPolygon = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSelPolyline = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSelDistance = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSelLayerCur = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTools2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSnapO = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSnapE = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSnapM = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSnapC = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSnapI = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSnapT = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSnapP = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSnapNo = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSnapNe = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSnap0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSnapOption = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTools3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuSuadoi = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuProperties = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuModify0 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuModify_Erase = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuModify_Copy = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuModify_Mirror = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuModify_Array = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuModify1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuModify_Move = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuModify_Rotate = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuModify_Scale = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuModify2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuModify_Trim = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuModify_Extend = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuModify_Break = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTools4 = New System.Windows.Forms.ToolStripSeparator()
		Me.ConvertFont = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuConvertFont_TTF_to_VCF = New System.Windows.Forms.ToolStripMenuItem()
		Me.ConvertFont_SHX_to_VCF = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuIntallVecadFont = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTools5 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuTools_InfoDraw = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTuychon = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDiaHinh = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTapdiem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNanghacaodo = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuTaoLuoiTamGiac = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSuabemat = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuThemcanh = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuXoacanh = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuLatcanh = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuThemdiem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuXoadiem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSuadiem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuChonduongdut = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuLuuMoHinhDraw = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuLuuMoHinhFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTep2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuImportTIN = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuVeDuongDongMuc = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSuadongmuc = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPolylinetoDM = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuGhepnoiDM = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuThaydoidocaoDM = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuThaydoinhan = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuVematcat = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuKLOvuong = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuKLMatcat = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBando = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuChenkhungBD = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuChuyendoi = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuPhanmanhBD = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuKyhieuBD = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTienich = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuConvert2D = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuRaidiem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnu = New System.Windows.Forms.ToolStripMenuItem()
		Me.TrợgiúpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
		Me.sbStatusBar = New System.Windows.Forms.StatusStrip()
		Me.ToolStripStatus = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
		Me.ToolStripStatusF3 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ToolStripStatusF7 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ToolStripStatusF8 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ToolStripStatusF9 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.tbDraw = New System.Windows.Forms.ToolStrip()
		Me.tbDraw_Line = New System.Windows.Forms.ToolStripButton()
		Me.tbDraw_Polyline = New System.Windows.Forms.ToolStripButton()
		Me.tbDraw_Polygon = New System.Windows.Forms.ToolStripButton()
		Me.tbDraw_Rect = New System.Windows.Forms.ToolStripButton()
		Me.tbDraw_Arc = New System.Windows.Forms.ToolStripButton()
		Me.tbDraw_Circle = New System.Windows.Forms.ToolStripButton()
		Me.tbDraw_Spline = New System.Windows.Forms.ToolStripButton()
		Me.tbDraw_Ellipse = New System.Windows.Forms.ToolStripButton()
		Me.tbDraw_EllipseArc = New System.Windows.Forms.ToolStripButton()
		Me.tbDraw_InsertBlock = New System.Windows.Forms.ToolStripButton()
		Me.tbDraw_MakeBlock = New System.Windows.Forms.ToolStripButton()
		Me._tbDraw_Button11 = New System.Windows.Forms.ToolStripButton()
		Me._tbDraw_Button12 = New System.Windows.Forms.ToolStripButton()
		Me.tbSnap = New System.Windows.Forms.ToolStrip()
		Me._tbSnap_Button1 = New System.Windows.Forms.ToolStripButton()
		Me._tbSnap_Button2 = New System.Windows.Forms.ToolStripButton()
		Me._tbSnap_Button3 = New System.Windows.Forms.ToolStripButton()
		Me._tbSnap_Button4 = New System.Windows.Forms.ToolStripButton()
		Me._tbSnap_Button5 = New System.Windows.Forms.ToolStripButton()
		Me._tbSnap_Button6 = New System.Windows.Forms.ToolStripButton()
		Me._tbSnap_Button7 = New System.Windows.Forms.ToolStripButton()
		Me._tbSnap_Button8 = New System.Windows.Forms.ToolStripButton()
		Me._tbSnap_Button9 = New System.Windows.Forms.ToolStripButton()
		Me._tbSnap_Button10 = New System.Windows.Forms.ToolStripButton()
		Me.tbModify = New System.Windows.Forms.ToolStrip()
		Me._tbModify_Button1 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button2 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button3 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button4 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button5 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button6 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button7 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button8 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button9 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button10 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button11 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button12 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button13 = New System.Windows.Forms.ToolStripButton()
		Me._tbModify_Button14 = New System.Windows.Forms.ToolStripButton()
		Me.tbDimension = New System.Windows.Forms.ToolStrip()
		Me._tbDimension_Button1 = New System.Windows.Forms.ToolStripButton()
		Me._tbDimension_Button2 = New System.Windows.Forms.ToolStripButton()
		Me._tbDimension_Button3 = New System.Windows.Forms.ToolStripButton()
		Me._tbDimension_Button4 = New System.Windows.Forms.ToolStripButton()
		Me._tbDimension_Button5 = New System.Windows.Forms.ToolStripButton()
		Me._tbDimension_Button6 = New System.Windows.Forms.ToolStripButton()
		Me.tbInquiry = New System.Windows.Forms.ToolStrip()
		Me._tbInquiry_Button1 = New System.Windows.Forms.ToolStripButton()
		Me._tbInquiry_Button2 = New System.Windows.Forms.ToolStripButton()
		Me.tbToolBarTop = New System.Windows.Forms.ToolStrip()
		Me.tbTopNew = New System.Windows.Forms.ToolStripButton()
		Me.tbTopOpen = New System.Windows.Forms.ToolStripButton()
		Me.tbTopOpenR = New System.Windows.Forms.ToolStripButton()
		Me.tbTopSave = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbTopPrint = New System.Windows.Forms.ToolStripButton()
		Me.tbTopPreview = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbTopCut = New System.Windows.Forms.ToolStripButton()
		Me.tbTopCopy = New System.Windows.Forms.ToolStripButton()
		Me.tbTopPaste = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbTopUndo = New System.Windows.Forms.ToolStripButton()
		Me.tbTopRedo = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbTopPan = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbTopZoom = New System.Windows.Forms.ToolStripButton()
		Me.tbTopZoomIn = New System.Windows.Forms.ToolStripButton()
		Me.tbTopZoomOut = New System.Windows.Forms.ToolStripButton()
		Me.tbTopZoomW = New System.Windows.Forms.ToolStripButton()
		Me.tbTopZoomE = New System.Windows.Forms.ToolStripButton()
		Me.tbTopZoomP = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbProperties = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
		Me.tbXemnhanh = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbTopPoints = New System.Windows.Forms.ToolStripButton()
		Me.tbTopTIN = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbTopAddline = New System.Windows.Forms.ToolStripButton()
		Me.tbTopDelline = New System.Windows.Forms.ToolStripButton()
		Me.tbTopFlipface = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton6 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbTopAddPoint = New System.Windows.Forms.ToolStripButton()
		Me.tbTopDelPoint = New System.Windows.Forms.ToolStripButton()
		Me.tbTopEditPoint = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbTopBreakline = New System.Windows.Forms.ToolStripButton()
		Me.tbTopBound = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbTopContou = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
		Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog()
		Me.Draw = New AxVECAD_OCXLib.AxVecad()
		Me.tbLayer.SuspendLayout()
		Me.tbLineType.SuspendLayout()
		Me.tbLineWeight.SuspendLayout()
		Me.MainMenu1.SuspendLayout()
		Me.sbStatusBar.SuspendLayout()
		Me.tbDraw.SuspendLayout()
		Me.tbSnap.SuspendLayout()
		Me.tbModify.SuspendLayout()
		Me.tbDimension.SuspendLayout()
		Me.tbInquiry.SuspendLayout()
		Me.tbToolBarTop.SuspendLayout()
		CType(Me.Draw, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'tbLayer
		'
		Me.tbLayer.AllowDrop = True
		Me.tbLayer.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.tbLayer.Dock = System.Windows.Forms.DockStyle.None
		Me.tbLayer.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me._tbLayer_Button1, Me._tbLayer_Order})
		Me.tbLayer.Location = New System.Drawing.Point(0, 49)
		Me.tbLayer.Name = "tbLayer"
		Me.tbLayer.Size = New System.Drawing.Size(59, 25)
		Me.tbLayer.TabIndex = 1
		'
		'_tbLayer_Button1
		'
		Me._tbLayer_Button1.AutoSize = False
		Me._tbLayer_Button1.Image = CType(resources.GetObject("_tbLayer_Button1.Image"), System.Drawing.Image)
		Me._tbLayer_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbLayer_Button1.Name = "_tbLayer_Button1"
		Me._tbLayer_Button1.Size = New System.Drawing.Size(24, 22)
		Me._tbLayer_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbLayer_Button1.ToolTipText = "Thông tin về lớp"
		'
		'_tbLayer_Order
		'
		Me._tbLayer_Order.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me._tbLayer_Order.Image = CType(resources.GetObject("_tbLayer_Order.Image"), System.Drawing.Image)
		Me._tbLayer_Order.ImageTransparentColor = System.Drawing.Color.Magenta
		Me._tbLayer_Order.Name = "_tbLayer_Order"
		Me._tbLayer_Order.Size = New System.Drawing.Size(23, 22)
		Me._tbLayer_Order.Text = "ToolStripButton1"
		Me._tbLayer_Order.ToolTipText = "Bật tắt lớp"
		'
		'tbLineType
		'
		Me.tbLineType.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.tbLineType.Dock = System.Windows.Forms.DockStyle.None
		Me.tbLineType.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tbLineType.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me._tbLineType_Button1})
		Me.tbLineType.Location = New System.Drawing.Point(290, 49)
		Me.tbLineType.Name = "tbLineType"
		Me.tbLineType.Size = New System.Drawing.Size(27, 25)
		Me.tbLineType.TabIndex = 2
		'
		'_tbLineType_Button1
		'
		Me._tbLineType_Button1.AutoSize = False
		Me._tbLineType_Button1.Image = CType(resources.GetObject("_tbLineType_Button1.Image"), System.Drawing.Image)
		Me._tbLineType_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbLineType_Button1.Name = "_tbLineType_Button1"
		Me._tbLineType_Button1.Size = New System.Drawing.Size(24, 22)
		Me._tbLineType_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbLineType_Button1.ToolTipText = "Kiểu đường"
		'
		'tbLineWeight
		'
		Me.tbLineWeight.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.tbLineWeight.Dock = System.Windows.Forms.DockStyle.None
		Me.tbLineWeight.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tbLineWeight.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me._tbLineWeight_Button1})
		Me.tbLineWeight.Location = New System.Drawing.Point(522, 49)
		Me.tbLineWeight.Name = "tbLineWeight"
		Me.tbLineWeight.Size = New System.Drawing.Size(27, 25)
		Me.tbLineWeight.TabIndex = 3
		'
		'_tbLineWeight_Button1
		'
		Me._tbLineWeight_Button1.AutoSize = False
		Me._tbLineWeight_Button1.Image = CType(resources.GetObject("_tbLineWeight_Button1.Image"), System.Drawing.Image)
		Me._tbLineWeight_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbLineWeight_Button1.Name = "_tbLineWeight_Button1"
		Me._tbLineWeight_Button1.Size = New System.Drawing.Size(24, 22)
		Me._tbLineWeight_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbLineWeight_Button1.ToolTipText = "Độ nét"
		'
		'MainMenu1
		'
		Me.MainMenu1.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuTep, Me.mnuSoanthao, Me.mnuHienthi, Me.mnuFormat, Me.mnuDraw, Me.mnuCongcu, Me.mnuDiaHinh, Me.mnuBando, Me.mnuTienich, Me.TrợgiúpToolStripMenuItem})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(901, 24)
		Me.MainMenu1.TabIndex = 4
		'
		'mnuTep
		'
		Me.mnuTep.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuTaoMoi, Me.mnuTep0, Me.mnuMotep, Me.mnuMotepanh, Me.mnuDocToaDoTuTep, Me.mnuTep1, Me.mnuSave, Me.mnuSave_as, Me.ToolStripMenuItem3, Me.mnuXemtruockhiin, Me.mnuInan, Me.mnuTep3, Me.mnuOldfile, Me.mnuTep4, Me.mnuThoat})
		Me.mnuTep.Name = "mnuTep"
		Me.mnuTep.Size = New System.Drawing.Size(56, 20)
		Me.mnuTep.Text = "&Tệp tin"
		'
		'mnuTaoMoi
		'
		Me.mnuTaoMoi.Image = CType(resources.GetObject("mnuTaoMoi.Image"), System.Drawing.Image)
		Me.mnuTaoMoi.Name = "mnuTaoMoi"
		Me.mnuTaoMoi.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
		Me.mnuTaoMoi.Size = New System.Drawing.Size(198, 22)
		Me.mnuTaoMoi.Text = "Tạo tệp tin mới"
		'
		'mnuTep0
		'
		Me.mnuTep0.Name = "mnuTep0"
		Me.mnuTep0.Size = New System.Drawing.Size(195, 6)
		'
		'mnuMotep
		'
		Me.mnuMotep.Image = CType(resources.GetObject("mnuMotep.Image"), System.Drawing.Image)
		Me.mnuMotep.Name = "mnuMotep"
		Me.mnuMotep.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
		Me.mnuMotep.Size = New System.Drawing.Size(198, 22)
		Me.mnuMotep.Text = "Mở tệp tin..."
		'
		'mnuMotepanh
		'
		Me.mnuMotepanh.Name = "mnuMotepanh"
		Me.mnuMotepanh.Size = New System.Drawing.Size(198, 22)
		Me.mnuMotepanh.Text = "Mở tệp ảnh"
		'
		'mnuDocToaDoTuTep
		'
		Me.mnuDocToaDoTuTep.Name = "mnuDocToaDoTuTep"
		Me.mnuDocToaDoTuTep.Size = New System.Drawing.Size(198, 22)
		Me.mnuDocToaDoTuTep.Text = "Đọc toạ độ từ tệp"
		'
		'mnuTep1
		'
		Me.mnuTep1.Name = "mnuTep1"
		Me.mnuTep1.Size = New System.Drawing.Size(195, 6)
		'
		'mnuSave
		'
		Me.mnuSave.Image = CType(resources.GetObject("mnuSave.Image"), System.Drawing.Image)
		Me.mnuSave.Name = "mnuSave"
		Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
		Me.mnuSave.Size = New System.Drawing.Size(198, 22)
		Me.mnuSave.Text = "Ghi tệp tin"
		'
		'mnuSave_as
		'
		Me.mnuSave_as.Name = "mnuSave_as"
		Me.mnuSave_as.Size = New System.Drawing.Size(198, 22)
		Me.mnuSave_as.Text = "Đổi tên tệp tin"
		'
		'ToolStripMenuItem3
		'
		Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
		Me.ToolStripMenuItem3.Size = New System.Drawing.Size(195, 6)
		'
		'mnuXemtruockhiin
		'
		Me.mnuXemtruockhiin.Image = CType(resources.GetObject("mnuXemtruockhiin.Image"), System.Drawing.Image)
		Me.mnuXemtruockhiin.Name = "mnuXemtruockhiin"
		Me.mnuXemtruockhiin.Size = New System.Drawing.Size(198, 22)
		Me.mnuXemtruockhiin.Text = "Xem trước khi in"
		'
		'mnuInan
		'
		Me.mnuInan.Image = CType(resources.GetObject("mnuInan.Image"), System.Drawing.Image)
		Me.mnuInan.Name = "mnuInan"
		Me.mnuInan.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
		Me.mnuInan.Size = New System.Drawing.Size(198, 22)
		Me.mnuInan.Text = "In ấn"
		'
		'mnuTep3
		'
		Me.mnuTep3.Name = "mnuTep3"
		Me.mnuTep3.Size = New System.Drawing.Size(195, 6)
		'
		'mnuOldfile
		'
		Me.mnuOldfile.Name = "mnuOldfile"
		Me.mnuOldfile.Size = New System.Drawing.Size(198, 22)
		Me.mnuOldfile.Text = "Các tệp tin đã xem"
		'
		'mnuTep4
		'
		Me.mnuTep4.Name = "mnuTep4"
		Me.mnuTep4.Size = New System.Drawing.Size(195, 6)
		'
		'mnuThoat
		'
		Me.mnuThoat.Name = "mnuThoat"
		Me.mnuThoat.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
		Me.mnuThoat.Size = New System.Drawing.Size(198, 22)
		Me.mnuThoat.Text = "Thoát"
		'
		'mnuSoanthao
		'
		Me.mnuSoanthao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuUndo, Me.mnuRedo, Me.mnuSoanthao0, Me.mnuCat, Me.mnuSaochep, Me.mnuDan, Me.mnuXoa})
		Me.mnuSoanthao.Name = "mnuSoanthao"
		Me.mnuSoanthao.Size = New System.Drawing.Size(75, 20)
		Me.mnuSoanthao.Text = "&Soạn thảo"
		'
		'mnuUndo
		'
		Me.mnuUndo.Image = CType(resources.GetObject("mnuUndo.Image"), System.Drawing.Image)
		Me.mnuUndo.Name = "mnuUndo"
		Me.mnuUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
		Me.mnuUndo.Size = New System.Drawing.Size(168, 22)
		Me.mnuUndo.Text = "Hoàn tác"
		'
		'mnuRedo
		'
		Me.mnuRedo.Image = CType(resources.GetObject("mnuRedo.Image"), System.Drawing.Image)
		Me.mnuRedo.Name = "mnuRedo"
		Me.mnuRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
		Me.mnuRedo.Size = New System.Drawing.Size(168, 22)
		Me.mnuRedo.Text = "Làm lại"
		'
		'mnuSoanthao0
		'
		Me.mnuSoanthao0.Name = "mnuSoanthao0"
		Me.mnuSoanthao0.Size = New System.Drawing.Size(165, 6)
		'
		'mnuCat
		'
		Me.mnuCat.Image = CType(resources.GetObject("mnuCat.Image"), System.Drawing.Image)
		Me.mnuCat.Name = "mnuCat"
		Me.mnuCat.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
		Me.mnuCat.Size = New System.Drawing.Size(168, 22)
		Me.mnuCat.Text = "Cắt"
		'
		'mnuSaochep
		'
		Me.mnuSaochep.Image = CType(resources.GetObject("mnuSaochep.Image"), System.Drawing.Image)
		Me.mnuSaochep.Name = "mnuSaochep"
		Me.mnuSaochep.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
		Me.mnuSaochep.Size = New System.Drawing.Size(168, 22)
		Me.mnuSaochep.Text = "Sao chép"
		'
		'mnuDan
		'
		Me.mnuDan.Image = CType(resources.GetObject("mnuDan.Image"), System.Drawing.Image)
		Me.mnuDan.Name = "mnuDan"
		Me.mnuDan.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
		Me.mnuDan.Size = New System.Drawing.Size(168, 22)
		Me.mnuDan.Text = "Dán"
		'
		'mnuXoa
		'
		Me.mnuXoa.Image = CType(resources.GetObject("mnuXoa.Image"), System.Drawing.Image)
		Me.mnuXoa.Name = "mnuXoa"
		Me.mnuXoa.Size = New System.Drawing.Size(168, 22)
		Me.mnuXoa.Text = "Xoá"
		'
		'mnuHienthi
		'
		Me.mnuHienthi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuMove, Me.ToolStripSeparator1, Me.mnuZoom, Me.mnuZoomW, Me.mnuZoomIn, Me.mnuZoomOut, Me.mnuZoomE, Me.mnuZoomPre, Me.ToolStripSeparator8, Me.mnuViewTop, Me.mnuViewBottom, Me.ToolStripSeparator9, Me.mnuViewLeft, Me.mnuViewRight, Me.ToolStripSeparator10, Me.mnuViewFront, Me.mnuViewBack, Me.ToolStripSeparator11, Me.mnuViewSW, Me.mnuViewSE, Me.mnuViewNE, Me.mnuViewNW, Me.ToolStripSeparator12, Me.mnuViewOption})
		Me.mnuHienthi.Name = "mnuHienthi"
		Me.mnuHienthi.Size = New System.Drawing.Size(61, 20)
		Me.mnuHienthi.Text = "&Hiển thị"
		'
		'mnuMove
		'
		Me.mnuMove.Image = CType(resources.GetObject("mnuMove.Image"), System.Drawing.Image)
		Me.mnuMove.Name = "mnuMove"
		Me.mnuMove.Size = New System.Drawing.Size(220, 22)
		Me.mnuMove.Text = "Di chuyển"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(217, 6)
		'
		'mnuZoom
		'
		Me.mnuZoom.Image = CType(resources.GetObject("mnuZoom.Image"), System.Drawing.Image)
		Me.mnuZoom.Name = "mnuZoom"
		Me.mnuZoom.Size = New System.Drawing.Size(220, 22)
		Me.mnuZoom.Text = "Thu, phóng bản vẽ"
		'
		'mnuZoomW
		'
		Me.mnuZoomW.Image = CType(resources.GetObject("mnuZoomW.Image"), System.Drawing.Image)
		Me.mnuZoomW.Name = "mnuZoomW"
		Me.mnuZoomW.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
		Me.mnuZoomW.Size = New System.Drawing.Size(220, 22)
		Me.mnuZoomW.Text = "Phóng to một vùng"
		'
		'mnuZoomIn
		'
		Me.mnuZoomIn.Image = CType(resources.GetObject("mnuZoomIn.Image"), System.Drawing.Image)
		Me.mnuZoomIn.Name = "mnuZoomIn"
		Me.mnuZoomIn.ShortcutKeys = System.Windows.Forms.Keys.F4
		Me.mnuZoomIn.Size = New System.Drawing.Size(220, 22)
		Me.mnuZoomIn.Text = "Phóng to  bản vẽ"
		'
		'mnuZoomOut
		'
		Me.mnuZoomOut.Image = CType(resources.GetObject("mnuZoomOut.Image"), System.Drawing.Image)
		Me.mnuZoomOut.Name = "mnuZoomOut"
		Me.mnuZoomOut.ShortcutKeys = System.Windows.Forms.Keys.F5
		Me.mnuZoomOut.Size = New System.Drawing.Size(220, 22)
		Me.mnuZoomOut.Text = "Thu nhỏ  bản vẽ"
		'
		'mnuZoomE
		'
		Me.mnuZoomE.Image = CType(resources.GetObject("mnuZoomE.Image"), System.Drawing.Image)
		Me.mnuZoomE.Name = "mnuZoomE"
		Me.mnuZoomE.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
		Me.mnuZoomE.Size = New System.Drawing.Size(220, 22)
		Me.mnuZoomE.Text = "Phạm vi màn hình"
		'
		'mnuZoomPre
		'
		Me.mnuZoomPre.Image = CType(resources.GetObject("mnuZoomPre.Image"), System.Drawing.Image)
		Me.mnuZoomPre.Name = "mnuZoomPre"
		Me.mnuZoomPre.Size = New System.Drawing.Size(220, 22)
		Me.mnuZoomPre.Text = "Trở về hình vẽ trước"
		'
		'ToolStripSeparator8
		'
		Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
		Me.ToolStripSeparator8.Size = New System.Drawing.Size(217, 6)
		'
		'mnuViewTop
		'
		Me.mnuViewTop.Image = CType(resources.GetObject("mnuViewTop.Image"), System.Drawing.Image)
		Me.mnuViewTop.Name = "mnuViewTop"
		Me.mnuViewTop.Size = New System.Drawing.Size(220, 22)
		Me.mnuViewTop.Text = "Nhìn 3D từ trên"
		'
		'mnuViewBottom
		'
		Me.mnuViewBottom.Image = CType(resources.GetObject("mnuViewBottom.Image"), System.Drawing.Image)
		Me.mnuViewBottom.Name = "mnuViewBottom"
		Me.mnuViewBottom.Size = New System.Drawing.Size(220, 22)
		Me.mnuViewBottom.Text = "Nhìn 3D từ dưới"
		'
		'ToolStripSeparator9
		'
		Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
		Me.ToolStripSeparator9.Size = New System.Drawing.Size(217, 6)
		'
		'mnuViewLeft
		'
		Me.mnuViewLeft.Image = CType(resources.GetObject("mnuViewLeft.Image"), System.Drawing.Image)
		Me.mnuViewLeft.Name = "mnuViewLeft"
		Me.mnuViewLeft.Size = New System.Drawing.Size(220, 22)
		Me.mnuViewLeft.Text = "Nhìn 3D từ phía trái"
		'
		'mnuViewRight
		'
		Me.mnuViewRight.Image = CType(resources.GetObject("mnuViewRight.Image"), System.Drawing.Image)
		Me.mnuViewRight.Name = "mnuViewRight"
		Me.mnuViewRight.Size = New System.Drawing.Size(220, 22)
		Me.mnuViewRight.Text = "Nhìn 3D từ phía phải"
		'
		'ToolStripSeparator10
		'
		Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
		Me.ToolStripSeparator10.Size = New System.Drawing.Size(217, 6)
		'
		'mnuViewFront
		'
		Me.mnuViewFront.Image = CType(resources.GetObject("mnuViewFront.Image"), System.Drawing.Image)
		Me.mnuViewFront.Name = "mnuViewFront"
		Me.mnuViewFront.Size = New System.Drawing.Size(220, 22)
		Me.mnuViewFront.Text = "Nhìn 3D từ phía trước"
		'
		'mnuViewBack
		'
		Me.mnuViewBack.Image = CType(resources.GetObject("mnuViewBack.Image"), System.Drawing.Image)
		Me.mnuViewBack.Name = "mnuViewBack"
		Me.mnuViewBack.Size = New System.Drawing.Size(220, 22)
		Me.mnuViewBack.Text = "Nhìn 3D từ phía sau"
		'
		'ToolStripSeparator11
		'
		Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
		Me.ToolStripSeparator11.Size = New System.Drawing.Size(217, 6)
		'
		'mnuViewSW
		'
		Me.mnuViewSW.Image = CType(resources.GetObject("mnuViewSW.Image"), System.Drawing.Image)
		Me.mnuViewSW.Name = "mnuViewSW"
		Me.mnuViewSW.Size = New System.Drawing.Size(220, 22)
		Me.mnuViewSW.Text = "Nhìn 3D phía Tây Nam"
		'
		'mnuViewSE
		'
		Me.mnuViewSE.Image = CType(resources.GetObject("mnuViewSE.Image"), System.Drawing.Image)
		Me.mnuViewSE.Name = "mnuViewSE"
		Me.mnuViewSE.Size = New System.Drawing.Size(220, 22)
		Me.mnuViewSE.Text = "Nhìn 3D phía Đông Nam"
		'
		'mnuViewNE
		'
		Me.mnuViewNE.Image = CType(resources.GetObject("mnuViewNE.Image"), System.Drawing.Image)
		Me.mnuViewNE.Name = "mnuViewNE"
		Me.mnuViewNE.Size = New System.Drawing.Size(220, 22)
		Me.mnuViewNE.Text = "Nhìn 3D phía Đông Bắc"
		'
		'mnuViewNW
		'
		Me.mnuViewNW.Image = CType(resources.GetObject("mnuViewNW.Image"), System.Drawing.Image)
		Me.mnuViewNW.Name = "mnuViewNW"
		Me.mnuViewNW.Size = New System.Drawing.Size(220, 22)
		Me.mnuViewNW.Text = "Nhìn 3D phía Tây Bắc"
		'
		'ToolStripSeparator12
		'
		Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
		Me.ToolStripSeparator12.Size = New System.Drawing.Size(217, 6)
		'
		'mnuViewOption
		'
		Me.mnuViewOption.Name = "mnuViewOption"
		Me.mnuViewOption.Size = New System.Drawing.Size(220, 22)
		Me.mnuViewOption.Text = "Tùy chọn kiểu nhìn 3D"
		'
		'mnuFormat
		'
		Me.mnuFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuLayer, Me.mnuLayer_Order, Me.mnuColor, Me.mnuLineTyle, Me.mnuLineWeight, Me.mnuFomat0, Me.mnuTextStyle, Me.mnuDimensionStyle, Me.mnyPointStyle, Me.mnuMlineStyle, Me.mnuFomat1, Me.mnuBlock, Me.mnuPage})
		Me.mnuFormat.Name = "mnuFormat"
		Me.mnuFormat.Size = New System.Drawing.Size(78, 20)
		Me.mnuFormat.Text = "Định &Dạng"
		'
		'mnuLayer
		'
		Me.mnuLayer.Image = CType(resources.GetObject("mnuLayer.Image"), System.Drawing.Image)
		Me.mnuLayer.Name = "mnuLayer"
		Me.mnuLayer.Size = New System.Drawing.Size(173, 22)
		Me.mnuLayer.Text = "Lớp"
		'
		'mnuLayer_Order
		'
		Me.mnuLayer_Order.Image = CType(resources.GetObject("mnuLayer_Order.Image"), System.Drawing.Image)
		Me.mnuLayer_Order.Name = "mnuLayer_Order"
		Me.mnuLayer_Order.Size = New System.Drawing.Size(173, 22)
		Me.mnuLayer_Order.Text = "Bật, tắt lớp"
		'
		'mnuColor
		'
		Me.mnuColor.Image = CType(resources.GetObject("mnuColor.Image"), System.Drawing.Image)
		Me.mnuColor.Name = "mnuColor"
		Me.mnuColor.Size = New System.Drawing.Size(173, 22)
		Me.mnuColor.Text = "Chọn màu sắc"
		'
		'mnuLineTyle
		'
		Me.mnuLineTyle.Image = CType(resources.GetObject("mnuLineTyle.Image"), System.Drawing.Image)
		Me.mnuLineTyle.Name = "mnuLineTyle"
		Me.mnuLineTyle.Size = New System.Drawing.Size(173, 22)
		Me.mnuLineTyle.Text = "Kiểu đường"
		'
		'mnuLineWeight
		'
		Me.mnuLineWeight.Image = CType(resources.GetObject("mnuLineWeight.Image"), System.Drawing.Image)
		Me.mnuLineWeight.Name = "mnuLineWeight"
		Me.mnuLineWeight.Size = New System.Drawing.Size(173, 22)
		Me.mnuLineWeight.Text = "Độ nét của đường"
		'
		'mnuFomat0
		'
		Me.mnuFomat0.Name = "mnuFomat0"
		Me.mnuFomat0.Size = New System.Drawing.Size(170, 6)
		'
		'mnuTextStyle
		'
		Me.mnuTextStyle.Name = "mnuTextStyle"
		Me.mnuTextStyle.Size = New System.Drawing.Size(173, 22)
		Me.mnuTextStyle.Text = "Kiểu chữ"
		'
		'mnuDimensionStyle
		'
		Me.mnuDimensionStyle.Name = "mnuDimensionStyle"
		Me.mnuDimensionStyle.Size = New System.Drawing.Size(173, 22)
		Me.mnuDimensionStyle.Text = "Kiểu kích thước"
		'
		'mnyPointStyle
		'
		Me.mnyPointStyle.Name = "mnyPointStyle"
		Me.mnyPointStyle.Size = New System.Drawing.Size(173, 22)
		Me.mnyPointStyle.Text = "Kiểu điểm"
		'
		'mnuMlineStyle
		'
		Me.mnuMlineStyle.Name = "mnuMlineStyle"
		Me.mnuMlineStyle.Size = New System.Drawing.Size(173, 22)
		Me.mnuMlineStyle.Text = "Kiểu đường đôi"
		'
		'mnuFomat1
		'
		Me.mnuFomat1.Name = "mnuFomat1"
		Me.mnuFomat1.Size = New System.Drawing.Size(170, 6)
		'
		'mnuBlock
		'
		Me.mnuBlock.Name = "mnuBlock"
		Me.mnuBlock.Size = New System.Drawing.Size(173, 22)
		Me.mnuBlock.Text = "Khối"
		'
		'mnuPage
		'
		Me.mnuPage.Name = "mnuPage"
		Me.mnuPage.Size = New System.Drawing.Size(173, 22)
		Me.mnuPage.Text = "Đặt trang"
		'
		'mnuDraw
		'
		Me.mnuDraw.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuLine, Me.mnuMline, Me.mnuDraw0, Me.mnuPolyline, Me.mnuPolygon, Me.mnuRect, Me.mnuDraw1, Me.mnuArc, Me.mnuDrawCir, Me.mnuDrawSpline, Me.mnuEllip, Me.mnuDraw2, Me.mnuPoint, Me.mnuText, Me.mnuDrawHatch, Me.mnuDraw3, Me.mnuDrawCreatBlock, Me.mnuDrawInsertBlock})
		Me.mnuDraw.Name = "mnuDraw"
		Me.mnuDraw.Size = New System.Drawing.Size(89, 20)
		Me.mnuDraw.Text = "&Vẽ đối tượng"
		'
		'mnuLine
		'
		Me.mnuLine.Image = CType(resources.GetObject("mnuLine.Image"), System.Drawing.Image)
		Me.mnuLine.Name = "mnuLine"
		Me.mnuLine.Size = New System.Drawing.Size(167, 22)
		Me.mnuLine.Text = "Đoạn thẳng"
		'
		'mnuMline
		'
		Me.mnuMline.Name = "mnuMline"
		Me.mnuMline.Size = New System.Drawing.Size(167, 22)
		Me.mnuMline.Text = "Đường thẳng đôi"
		'
		'mnuDraw0
		'
		Me.mnuDraw0.Name = "mnuDraw0"
		Me.mnuDraw0.Size = New System.Drawing.Size(164, 6)
		'
		'mnuPolyline
		'
		Me.mnuPolyline.Image = CType(resources.GetObject("mnuPolyline.Image"), System.Drawing.Image)
		Me.mnuPolyline.Name = "mnuPolyline"
		Me.mnuPolyline.Size = New System.Drawing.Size(167, 22)
		Me.mnuPolyline.Text = "Đường thẳng"
		'
		'mnuPolygon
		'
		Me.mnuPolygon.Image = CType(resources.GetObject("mnuPolygon.Image"), System.Drawing.Image)
		Me.mnuPolygon.Name = "mnuPolygon"
		Me.mnuPolygon.Size = New System.Drawing.Size(167, 22)
		Me.mnuPolygon.Text = "Đa giác"
		'
		'mnuRect
		'
		Me.mnuRect.Image = CType(resources.GetObject("mnuRect.Image"), System.Drawing.Image)
		Me.mnuRect.Name = "mnuRect"
		Me.mnuRect.Size = New System.Drawing.Size(167, 22)
		Me.mnuRect.Text = "Hình chữ nhật"
		'
		'mnuDraw1
		'
		Me.mnuDraw1.Name = "mnuDraw1"
		Me.mnuDraw1.Size = New System.Drawing.Size(164, 6)
		'
		'mnuArc
		'
		Me.mnuArc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuArc3Points, Me.mnuDrawArc0, Me.mnuDrawArcSCE, Me.mnuDrawArcSCA, Me.mnuDrawArcSCL, Me.mnuDrawArc1, Me.mnuDrawArcSEA, Me.mnuDrawArcSED, Me.mnuDrawArcSER, Me.mnuDrawArc2, Me.mnuDrawArcCSE, Me.mnuDrawArcCSA, Me.mnuDrawArcCSL, Me.mnuDrawArc3, Me.mnuDrawArcContinute})
		Me.mnuArc.Image = CType(resources.GetObject("mnuArc.Image"), System.Drawing.Image)
		Me.mnuArc.Name = "mnuArc"
		Me.mnuArc.Size = New System.Drawing.Size(167, 22)
		Me.mnuArc.Text = "Cung tròn"
		'
		'mnuArc3Points
		'
		Me.mnuArc3Points.Image = CType(resources.GetObject("mnuArc3Points.Image"), System.Drawing.Image)
		Me.mnuArc3Points.Name = "mnuArc3Points"
		Me.mnuArc3Points.Size = New System.Drawing.Size(261, 22)
		Me.mnuArc3Points.Text = "3 điểm"
		'
		'mnuDrawArc0
		'
		Me.mnuDrawArc0.Name = "mnuDrawArc0"
		Me.mnuDrawArc0.Size = New System.Drawing.Size(258, 6)
		'
		'mnuDrawArcSCE
		'
		Me.mnuDrawArcSCE.Image = CType(resources.GetObject("mnuDrawArcSCE.Image"), System.Drawing.Image)
		Me.mnuDrawArcSCE.Name = "mnuDrawArcSCE"
		Me.mnuDrawArcSCE.Size = New System.Drawing.Size(261, 22)
		Me.mnuDrawArcSCE.Text = "Điểm đầu, Tâm, Điểm cuối"
		'
		'mnuDrawArcSCA
		'
		Me.mnuDrawArcSCA.Image = CType(resources.GetObject("mnuDrawArcSCA.Image"), System.Drawing.Image)
		Me.mnuDrawArcSCA.Name = "mnuDrawArcSCA"
		Me.mnuDrawArcSCA.Size = New System.Drawing.Size(261, 22)
		Me.mnuDrawArcSCA.Text = "Điểm đầu, Tâm, Góc xoay"
		'
		'mnuDrawArcSCL
		'
		Me.mnuDrawArcSCL.Image = CType(resources.GetObject("mnuDrawArcSCL.Image"), System.Drawing.Image)
		Me.mnuDrawArcSCL.Name = "mnuDrawArcSCL"
		Me.mnuDrawArcSCL.Size = New System.Drawing.Size(261, 22)
		Me.mnuDrawArcSCL.Text = "Điểm đầu, Tâm, Chiều dài"
		'
		'mnuDrawArc1
		'
		Me.mnuDrawArc1.Name = "mnuDrawArc1"
		Me.mnuDrawArc1.Size = New System.Drawing.Size(258, 6)
		'
		'mnuDrawArcSEA
		'
		Me.mnuDrawArcSEA.Image = CType(resources.GetObject("mnuDrawArcSEA.Image"), System.Drawing.Image)
		Me.mnuDrawArcSEA.Name = "mnuDrawArcSEA"
		Me.mnuDrawArcSEA.Size = New System.Drawing.Size(261, 22)
		Me.mnuDrawArcSEA.Text = "Điểm đầu, Điểm cuối, Góc xoay"
		'
		'mnuDrawArcSED
		'
		Me.mnuDrawArcSED.Name = "mnuDrawArcSED"
		Me.mnuDrawArcSED.Size = New System.Drawing.Size(261, 22)
		Me.mnuDrawArcSED.Text = "Điểm đầu, Điểm cuối, Đường kính"
		'
		'mnuDrawArcSER
		'
		Me.mnuDrawArcSER.Image = CType(resources.GetObject("mnuDrawArcSER.Image"), System.Drawing.Image)
		Me.mnuDrawArcSER.Name = "mnuDrawArcSER"
		Me.mnuDrawArcSER.Size = New System.Drawing.Size(261, 22)
		Me.mnuDrawArcSER.Text = "Điểm đầu, Điểm cuối, Bán kính"
		'
		'mnuDrawArc2
		'
		Me.mnuDrawArc2.Name = "mnuDrawArc2"
		Me.mnuDrawArc2.Size = New System.Drawing.Size(258, 6)
		'
		'mnuDrawArcCSE
		'
		Me.mnuDrawArcCSE.Image = CType(resources.GetObject("mnuDrawArcCSE.Image"), System.Drawing.Image)
		Me.mnuDrawArcCSE.Name = "mnuDrawArcCSE"
		Me.mnuDrawArcCSE.Size = New System.Drawing.Size(261, 22)
		Me.mnuDrawArcCSE.Text = "Tâm, Điểm đầu, Điểm cuối"
		'
		'mnuDrawArcCSA
		'
		Me.mnuDrawArcCSA.Image = CType(resources.GetObject("mnuDrawArcCSA.Image"), System.Drawing.Image)
		Me.mnuDrawArcCSA.Name = "mnuDrawArcCSA"
		Me.mnuDrawArcCSA.Size = New System.Drawing.Size(261, 22)
		Me.mnuDrawArcCSA.Text = "Tâm, Điểm đầu, Góc xoay"
		'
		'mnuDrawArcCSL
		'
		Me.mnuDrawArcCSL.Image = CType(resources.GetObject("mnuDrawArcCSL.Image"), System.Drawing.Image)
		Me.mnuDrawArcCSL.Name = "mnuDrawArcCSL"
		Me.mnuDrawArcCSL.Size = New System.Drawing.Size(261, 22)
		Me.mnuDrawArcCSL.Text = "Tâm, Điểm đầu, Chiều dài"
		'
		'mnuDrawArc3
		'
		Me.mnuDrawArc3.Name = "mnuDrawArc3"
		Me.mnuDrawArc3.Size = New System.Drawing.Size(258, 6)
		'
		'mnuDrawArcContinute
		'
		Me.mnuDrawArcContinute.Name = "mnuDrawArcContinute"
		Me.mnuDrawArcContinute.Size = New System.Drawing.Size(261, 22)
		Me.mnuDrawArcContinute.Text = "Tiếp tục..."
		'
		'mnuDrawCir
		'
		Me.mnuDrawCir.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuDrawCirCR, Me.mnuDrawCirCD, Me.mnuDrawCir2Point, Me.mnuDrawCir3Point})
		Me.mnuDrawCir.Image = CType(resources.GetObject("mnuDrawCir.Image"), System.Drawing.Image)
		Me.mnuDrawCir.Name = "mnuDrawCir"
		Me.mnuDrawCir.Size = New System.Drawing.Size(167, 22)
		Me.mnuDrawCir.Text = "Đường tròn"
		'
		'mnuDrawCirCR
		'
		Me.mnuDrawCirCR.Image = CType(resources.GetObject("mnuDrawCirCR.Image"), System.Drawing.Image)
		Me.mnuDrawCirCR.Name = "mnuDrawCirCR"
		Me.mnuDrawCirCR.Size = New System.Drawing.Size(170, 22)
		Me.mnuDrawCirCR.Text = "Tâm, Bán kính"
		'
		'mnuDrawCirCD
		'
		Me.mnuDrawCirCD.Image = CType(resources.GetObject("mnuDrawCirCD.Image"), System.Drawing.Image)
		Me.mnuDrawCirCD.Name = "mnuDrawCirCD"
		Me.mnuDrawCirCD.Size = New System.Drawing.Size(170, 22)
		Me.mnuDrawCirCD.Text = "Tâm, Đường kính"
		'
		'mnuDrawCir2Point
		'
		Me.mnuDrawCir2Point.Image = CType(resources.GetObject("mnuDrawCir2Point.Image"), System.Drawing.Image)
		Me.mnuDrawCir2Point.Name = "mnuDrawCir2Point"
		Me.mnuDrawCir2Point.Size = New System.Drawing.Size(170, 22)
		Me.mnuDrawCir2Point.Text = "2 điểm"
		'
		'mnuDrawCir3Point
		'
		Me.mnuDrawCir3Point.Image = CType(resources.GetObject("mnuDrawCir3Point.Image"), System.Drawing.Image)
		Me.mnuDrawCir3Point.Name = "mnuDrawCir3Point"
		Me.mnuDrawCir3Point.Size = New System.Drawing.Size(170, 22)
		Me.mnuDrawCir3Point.Text = "3 điểm"
		'
		'mnuDrawSpline
		'
		Me.mnuDrawSpline.Image = CType(resources.GetObject("mnuDrawSpline.Image"), System.Drawing.Image)
		Me.mnuDrawSpline.Name = "mnuDrawSpline"
		Me.mnuDrawSpline.Size = New System.Drawing.Size(167, 22)
		Me.mnuDrawSpline.Text = "Đường Spilne"
		'
		'mnuEllip
		'
		Me.mnuEllip.Image = CType(resources.GetObject("mnuEllip.Image"), System.Drawing.Image)
		Me.mnuEllip.Name = "mnuEllip"
		Me.mnuEllip.Size = New System.Drawing.Size(167, 22)
		Me.mnuEllip.Text = "Ellips"
		'
		'mnuDraw2
		'
		Me.mnuDraw2.Name = "mnuDraw2"
		Me.mnuDraw2.Size = New System.Drawing.Size(164, 6)
		'
		'mnuPoint
		'
		Me.mnuPoint.Image = CType(resources.GetObject("mnuPoint.Image"), System.Drawing.Image)
		Me.mnuPoint.Name = "mnuPoint"
		Me.mnuPoint.Size = New System.Drawing.Size(167, 22)
		Me.mnuPoint.Text = "Điểm"
		'
		'mnuText
		'
		Me.mnuText.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuDrawMText, Me.mnuDrawSText})
		Me.mnuText.Image = CType(resources.GetObject("mnuText.Image"), System.Drawing.Image)
		Me.mnuText.Name = "mnuText"
		Me.mnuText.Size = New System.Drawing.Size(167, 22)
		Me.mnuText.Text = "Chữ"
		'
		'mnuDrawMText
		'
		Me.mnuDrawMText.Name = "mnuDrawMText"
		Me.mnuDrawMText.Size = New System.Drawing.Size(138, 22)
		Me.mnuDrawMText.Text = "Nhiều dòng"
		'
		'mnuDrawSText
		'
		Me.mnuDrawSText.Name = "mnuDrawSText"
		Me.mnuDrawSText.Size = New System.Drawing.Size(138, 22)
		Me.mnuDrawSText.Text = "Một dòng"
		'
		'mnuDrawHatch
		'
		Me.mnuDrawHatch.Name = "mnuDrawHatch"
		Me.mnuDrawHatch.Size = New System.Drawing.Size(167, 22)
		Me.mnuDrawHatch.Text = "Tô đậm"
		'
		'mnuDraw3
		'
		Me.mnuDraw3.Name = "mnuDraw3"
		Me.mnuDraw3.Size = New System.Drawing.Size(164, 6)
		'
		'mnuDrawCreatBlock
		'
		Me.mnuDrawCreatBlock.Image = CType(resources.GetObject("mnuDrawCreatBlock.Image"), System.Drawing.Image)
		Me.mnuDrawCreatBlock.Name = "mnuDrawCreatBlock"
		Me.mnuDrawCreatBlock.Size = New System.Drawing.Size(167, 22)
		Me.mnuDrawCreatBlock.Text = "Tạo khối"
		'
		'mnuDrawInsertBlock
		'
		Me.mnuDrawInsertBlock.Image = CType(resources.GetObject("mnuDrawInsertBlock.Image"), System.Drawing.Image)
		Me.mnuDrawInsertBlock.Name = "mnuDrawInsertBlock"
		Me.mnuDrawInsertBlock.Size = New System.Drawing.Size(167, 22)
		Me.mnuDrawInsertBlock.Text = "Chèn khối"
		'
		'mnuCongcu
		'
		Me.mnuCongcu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuKichthuoc, Me.mnuTools0, Me.mnuInquiry, Me.mnuTools1, Me.mnuSelect, Me.mnuTools2, Me.mnuSnapO, Me.mnuTools3, Me.mnuSuadoi, Me.mnuTools4, Me.ConvertFont, Me.mnuTools5, Me.mnuTools_InfoDraw, Me.mnuTuychon})
		Me.mnuCongcu.Name = "mnuCongcu"
		Me.mnuCongcu.Size = New System.Drawing.Size(65, 20)
		Me.mnuCongcu.Text = "&Công cụ"
		'
		'mnuKichthuoc
		'
		Me.mnuKichthuoc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuLinear, Me.mnuAligned, Me.mnuOrdinate, Me.mnuRadius, Me.mnuDiameter, Me.mnuAngular, Me.mnuDimension0, Me.mnuLeader, Me.mnuDimension1, Me.mnuDimension})
		Me.mnuKichthuoc.Name = "mnuKichthuoc"
		Me.mnuKichthuoc.Size = New System.Drawing.Size(198, 22)
		Me.mnuKichthuoc.Text = "&Kích thước"
		'
		'mnuLinear
		'
		Me.mnuLinear.Image = CType(resources.GetObject("mnuLinear.Image"), System.Drawing.Image)
		Me.mnuLinear.Name = "mnuLinear"
		Me.mnuLinear.Size = New System.Drawing.Size(202, 22)
		Me.mnuLinear.Text = "Kích thước dọc, ngang"
		'
		'mnuAligned
		'
		Me.mnuAligned.Image = CType(resources.GetObject("mnuAligned.Image"), System.Drawing.Image)
		Me.mnuAligned.Name = "mnuAligned"
		Me.mnuAligned.Size = New System.Drawing.Size(202, 22)
		Me.mnuAligned.Text = "Khích thước nghiêng"
		'
		'mnuOrdinate
		'
		Me.mnuOrdinate.Image = CType(resources.GetObject("mnuOrdinate.Image"), System.Drawing.Image)
		Me.mnuOrdinate.Name = "mnuOrdinate"
		Me.mnuOrdinate.Size = New System.Drawing.Size(202, 22)
		Me.mnuOrdinate.Text = "Toạ độ theo trục"
		'
		'mnuRadius
		'
		Me.mnuRadius.Image = CType(resources.GetObject("mnuRadius.Image"), System.Drawing.Image)
		Me.mnuRadius.Name = "mnuRadius"
		Me.mnuRadius.Size = New System.Drawing.Size(202, 22)
		Me.mnuRadius.Text = "Kích thước bán kính"
		'
		'mnuDiameter
		'
		Me.mnuDiameter.Image = CType(resources.GetObject("mnuDiameter.Image"), System.Drawing.Image)
		Me.mnuDiameter.Name = "mnuDiameter"
		Me.mnuDiameter.Size = New System.Drawing.Size(202, 22)
		Me.mnuDiameter.Text = "Kích thước đường kính"
		'
		'mnuAngular
		'
		Me.mnuAngular.Image = CType(resources.GetObject("mnuAngular.Image"), System.Drawing.Image)
		Me.mnuAngular.Name = "mnuAngular"
		Me.mnuAngular.Size = New System.Drawing.Size(202, 22)
		Me.mnuAngular.Text = "Giá trị góc"
		'
		'mnuDimension0
		'
		Me.mnuDimension0.Name = "mnuDimension0"
		Me.mnuDimension0.Size = New System.Drawing.Size(199, 6)
		'
		'mnuLeader
		'
		Me.mnuLeader.Name = "mnuLeader"
		Me.mnuLeader.Size = New System.Drawing.Size(202, 22)
		Me.mnuLeader.Text = "Điền ghi chú"
		'
		'mnuDimension1
		'
		Me.mnuDimension1.Name = "mnuDimension1"
		Me.mnuDimension1.Size = New System.Drawing.Size(199, 6)
		'
		'mnuDimension
		'
		Me.mnuDimension.Name = "mnuDimension"
		Me.mnuDimension.Size = New System.Drawing.Size(202, 22)
		Me.mnuDimension.Text = "Kiểu hiển thị kích thước"
		'
		'mnuTools0
		'
		Me.mnuTools0.Name = "mnuTools0"
		Me.mnuTools0.Size = New System.Drawing.Size(195, 6)
		'
		'mnuInquiry
		'
		Me.mnuInquiry.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuDistance, Me.mnuArea})
		Me.mnuInquiry.Name = "mnuInquiry"
		Me.mnuInquiry.Size = New System.Drawing.Size(198, 22)
		Me.mnuInquiry.Text = "Tính toán"
		'
		'mnuDistance
		'
		Me.mnuDistance.Image = CType(resources.GetObject("mnuDistance.Image"), System.Drawing.Image)
		Me.mnuDistance.Name = "mnuDistance"
		Me.mnuDistance.Size = New System.Drawing.Size(163, 22)
		Me.mnuDistance.Text = "Đo khoảng cách"
		'
		'mnuArea
		'
		Me.mnuArea.Image = CType(resources.GetObject("mnuArea.Image"), System.Drawing.Image)
		Me.mnuArea.Name = "mnuArea"
		Me.mnuArea.Size = New System.Drawing.Size(163, 22)
		Me.mnuArea.Text = "Đo diện tích"
		'
		'mnuTools1
		'
		Me.mnuTools1.Name = "mnuTools1"
		Me.mnuTools1.Size = New System.Drawing.Size(195, 6)
		'
		'mnuSelect
		'
		Me.mnuSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuSelID, Me.mnuSelUserdata, Me.mnuSelText, Me.ToolStripSeparator24, Me.mnuSelPoint, Me.mnuSelRec, Me.mnuSelPolygon, Me.mnuSelPolyline, Me.mnuSelDistance, Me.ToolStripMenuItem7, Me.mnuSelLayerCur})
		Me.mnuSelect.Name = "mnuSelect"
		Me.mnuSelect.Size = New System.Drawing.Size(198, 22)
		Me.mnuSelect.Text = "Chọn đối tượng"
		'
		'mnuSelID
		'
		Me.mnuSelID.Name = "mnuSelID"
		Me.mnuSelID.Size = New System.Drawing.Size(181, 22)
		Me.mnuSelID.Text = "Id đối tượng"
		'
		'mnuSelUserdata
		'
		Me.mnuSelUserdata.Name = "mnuSelUserdata"
		Me.mnuSelUserdata.Size = New System.Drawing.Size(181, 22)
		Me.mnuSelUserdata.Text = "Dữ liệu người dùng"
		'
		'mnuSelText
		'
		Me.mnuSelText.Name = "mnuSelText"
		Me.mnuSelText.Size = New System.Drawing.Size(181, 22)
		Me.mnuSelText.Text = "Chữ"
		'
		'ToolStripSeparator24
		'
		Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
		Me.ToolStripSeparator24.Size = New System.Drawing.Size(178, 6)
		'
		'mnuSelPoint
		'
		Me.mnuSelPoint.Name = "mnuSelPoint"
		Me.mnuSelPoint.Size = New System.Drawing.Size(181, 22)
		Me.mnuSelPoint.Text = "Điểm"
		'
		'mnuSelRec
		'
		Me.mnuSelRec.Name = "mnuSelRec"
		Me.mnuSelRec.Size = New System.Drawing.Size(181, 22)
		Me.mnuSelRec.Text = "Hình chữ nhật"
		'
		'mnuSelPolygon
		'
		Me.mnuSelPolygon.Name = "mnuSelPolygon"
		Me.mnuSelPolygon.Size = New System.Drawing.Size(181, 22)
		Me.mnuSelPolygon.Text = "Đa giác khép kín"
		'
		'mnuSelPolyline
		'
		Me.mnuSelPolyline.Name = "mnuSelPolyline"
		Me.mnuSelPolyline.Size = New System.Drawing.Size(181, 22)
		Me.mnuSelPolyline.Text = "Đường thẳng"
		'
		'mnuSelDistance
		'
		Me.mnuSelDistance.Name = "mnuSelDistance"
		Me.mnuSelDistance.Size = New System.Drawing.Size(181, 22)
		Me.mnuSelDistance.Text = "Khoảng cách"
		'
		'ToolStripMenuItem7
		'
		Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
		Me.ToolStripMenuItem7.Size = New System.Drawing.Size(178, 6)
		'
		'mnuSelLayerCur
		'
		Me.mnuSelLayerCur.Name = "mnuSelLayerCur"
		Me.mnuSelLayerCur.Size = New System.Drawing.Size(181, 22)
		Me.mnuSelLayerCur.Text = "Lớp hiện hiện hành"
		'
		'mnuTools2
		'
		Me.mnuTools2.Name = "mnuTools2"
		Me.mnuTools2.Size = New System.Drawing.Size(195, 6)
		'
		'mnuSnapO
		'
		Me.mnuSnapO.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuSnapE, Me.mnuSnapM, Me.mnuSnapC, Me.mnuSnapI, Me.mnuSnapT, Me.mnuSnapP, Me.mnuSnapNo, Me.mnuSnapNe, Me.mnuSnap0, Me.mnuSnapOption})
		Me.mnuSnapO.Name = "mnuSnapO"
		Me.mnuSnapO.Size = New System.Drawing.Size(198, 22)
		Me.mnuSnapO.Text = "Bắt dính đối tượng"
		'
		'mnuSnapE
		'
		Me.mnuSnapE.Image = CType(resources.GetObject("mnuSnapE.Image"), System.Drawing.Image)
		Me.mnuSnapE.Name = "mnuSnapE"
		Me.mnuSnapE.Size = New System.Drawing.Size(170, 22)
		Me.mnuSnapE.Text = "Điểm đầu, cuối"
		'
		'mnuSnapM
		'
		Me.mnuSnapM.Image = CType(resources.GetObject("mnuSnapM.Image"), System.Drawing.Image)
		Me.mnuSnapM.Name = "mnuSnapM"
		Me.mnuSnapM.Size = New System.Drawing.Size(170, 22)
		Me.mnuSnapM.Text = "Điểm giữa"
		'
		'mnuSnapC
		'
		Me.mnuSnapC.Image = CType(resources.GetObject("mnuSnapC.Image"), System.Drawing.Image)
		Me.mnuSnapC.Name = "mnuSnapC"
		Me.mnuSnapC.Size = New System.Drawing.Size(170, 22)
		Me.mnuSnapC.Text = "Điểm tâm"
		'
		'mnuSnapI
		'
		Me.mnuSnapI.Image = CType(resources.GetObject("mnuSnapI.Image"), System.Drawing.Image)
		Me.mnuSnapI.Name = "mnuSnapI"
		Me.mnuSnapI.Size = New System.Drawing.Size(170, 22)
		Me.mnuSnapI.Text = "Điểm giao nhau"
		'
		'mnuSnapT
		'
		Me.mnuSnapT.Image = CType(resources.GetObject("mnuSnapT.Image"), System.Drawing.Image)
		Me.mnuSnapT.Name = "mnuSnapT"
		Me.mnuSnapT.Size = New System.Drawing.Size(170, 22)
		Me.mnuSnapT.Text = "Điểm tiếp xúc"
		'
		'mnuSnapP
		'
		Me.mnuSnapP.Image = CType(resources.GetObject("mnuSnapP.Image"), System.Drawing.Image)
		Me.mnuSnapP.Name = "mnuSnapP"
		Me.mnuSnapP.Size = New System.Drawing.Size(170, 22)
		Me.mnuSnapP.Text = "Diểm vuông góc"
		'
		'mnuSnapNo
		'
		Me.mnuSnapNo.Image = CType(resources.GetObject("mnuSnapNo.Image"), System.Drawing.Image)
		Me.mnuSnapNo.Name = "mnuSnapNo"
		Me.mnuSnapNo.Size = New System.Drawing.Size(170, 22)
		Me.mnuSnapNo.Text = "Điểm nút"
		'
		'mnuSnapNe
		'
		Me.mnuSnapNe.Image = CType(resources.GetObject("mnuSnapNe.Image"), System.Drawing.Image)
		Me.mnuSnapNe.Name = "mnuSnapNe"
		Me.mnuSnapNe.Size = New System.Drawing.Size(170, 22)
		Me.mnuSnapNe.Text = "Điểm gần nhất"
		'
		'mnuSnap0
		'
		Me.mnuSnap0.Name = "mnuSnap0"
		Me.mnuSnap0.Size = New System.Drawing.Size(167, 6)
		'
		'mnuSnapOption
		'
		Me.mnuSnapOption.Name = "mnuSnapOption"
		Me.mnuSnapOption.Size = New System.Drawing.Size(170, 22)
		Me.mnuSnapOption.Text = "Tùy chọn bắt dính"
		'
		'mnuTools3
		'
		Me.mnuTools3.Name = "mnuTools3"
		Me.mnuTools3.Size = New System.Drawing.Size(195, 6)
		'
		'mnuSuadoi
		'
		Me.mnuSuadoi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuProperties, Me.mnuModify0, Me.mnuModify_Erase, Me.mnuModify_Copy, Me.mnuModify_Mirror, Me.mnuModify_Array, Me.mnuModify1, Me.mnuModify_Move, Me.mnuModify_Rotate, Me.mnuModify_Scale, Me.mnuModify2, Me.mnuModify_Trim, Me.mnuModify_Extend, Me.mnuModify_Break})
		Me.mnuSuadoi.Name = "mnuSuadoi"
		Me.mnuSuadoi.Size = New System.Drawing.Size(198, 22)
		Me.mnuSuadoi.Text = "Sửa đổi đối tượng"
		'
		'mnuProperties
		'
		Me.mnuProperties.Image = CType(resources.GetObject("mnuProperties.Image"), System.Drawing.Image)
		Me.mnuProperties.Name = "mnuProperties"
		Me.mnuProperties.Size = New System.Drawing.Size(200, 22)
		Me.mnuProperties.Text = "Thuộc tính đối tượng"
		'
		'mnuModify0
		'
		Me.mnuModify0.Name = "mnuModify0"
		Me.mnuModify0.Size = New System.Drawing.Size(197, 6)
		'
		'mnuModify_Erase
		'
		Me.mnuModify_Erase.Image = CType(resources.GetObject("mnuModify_Erase.Image"), System.Drawing.Image)
		Me.mnuModify_Erase.Name = "mnuModify_Erase"
		Me.mnuModify_Erase.Size = New System.Drawing.Size(200, 22)
		Me.mnuModify_Erase.Text = "Xoá đối tượng"
		'
		'mnuModify_Copy
		'
		Me.mnuModify_Copy.Image = CType(resources.GetObject("mnuModify_Copy.Image"), System.Drawing.Image)
		Me.mnuModify_Copy.Name = "mnuModify_Copy"
		Me.mnuModify_Copy.Size = New System.Drawing.Size(200, 22)
		Me.mnuModify_Copy.Text = "Sao chép đối tượng"
		'
		'mnuModify_Mirror
		'
		Me.mnuModify_Mirror.Image = CType(resources.GetObject("mnuModify_Mirror.Image"), System.Drawing.Image)
		Me.mnuModify_Mirror.Name = "mnuModify_Mirror"
		Me.mnuModify_Mirror.Size = New System.Drawing.Size(200, 22)
		Me.mnuModify_Mirror.Text = "Lấy đối xứng đối tượng"
		'
		'mnuModify_Array
		'
		Me.mnuModify_Array.Image = CType(resources.GetObject("mnuModify_Array.Image"), System.Drawing.Image)
		Me.mnuModify_Array.Name = "mnuModify_Array"
		Me.mnuModify_Array.Size = New System.Drawing.Size(200, 22)
		Me.mnuModify_Array.Text = "Trải mảng đối tượng"
		Me.mnuModify_Array.Visible = False
		'
		'mnuModify1
		'
		Me.mnuModify1.Name = "mnuModify1"
		Me.mnuModify1.Size = New System.Drawing.Size(197, 6)
		'
		'mnuModify_Move
		'
		Me.mnuModify_Move.Image = CType(resources.GetObject("mnuModify_Move.Image"), System.Drawing.Image)
		Me.mnuModify_Move.Name = "mnuModify_Move"
		Me.mnuModify_Move.Size = New System.Drawing.Size(200, 22)
		Me.mnuModify_Move.Text = "Di chuyển đối tượng"
		'
		'mnuModify_Rotate
		'
		Me.mnuModify_Rotate.Image = CType(resources.GetObject("mnuModify_Rotate.Image"), System.Drawing.Image)
		Me.mnuModify_Rotate.Name = "mnuModify_Rotate"
		Me.mnuModify_Rotate.Size = New System.Drawing.Size(200, 22)
		Me.mnuModify_Rotate.Text = "Quay đối tượng"
		'
		'mnuModify_Scale
		'
		Me.mnuModify_Scale.Image = CType(resources.GetObject("mnuModify_Scale.Image"), System.Drawing.Image)
		Me.mnuModify_Scale.Name = "mnuModify_Scale"
		Me.mnuModify_Scale.Size = New System.Drawing.Size(200, 22)
		Me.mnuModify_Scale.Text = "Thay đổi tỷ lệ đối tượng"
		'
		'mnuModify2
		'
		Me.mnuModify2.Name = "mnuModify2"
		Me.mnuModify2.Size = New System.Drawing.Size(197, 6)
		'
		'mnuModify_Trim
		'
		Me.mnuModify_Trim.Image = CType(resources.GetObject("mnuModify_Trim.Image"), System.Drawing.Image)
		Me.mnuModify_Trim.Name = "mnuModify_Trim"
		Me.mnuModify_Trim.Size = New System.Drawing.Size(200, 22)
		Me.mnuModify_Trim.Text = "Chặt đối tượng"
		'
		'mnuModify_Extend
		'
		Me.mnuModify_Extend.Image = CType(resources.GetObject("mnuModify_Extend.Image"), System.Drawing.Image)
		Me.mnuModify_Extend.Name = "mnuModify_Extend"
		Me.mnuModify_Extend.Size = New System.Drawing.Size(200, 22)
		Me.mnuModify_Extend.Text = "Lao đối tượng"
		'
		'mnuModify_Break
		'
		Me.mnuModify_Break.Image = CType(resources.GetObject("mnuModify_Break.Image"), System.Drawing.Image)
		Me.mnuModify_Break.Name = "mnuModify_Break"
		Me.mnuModify_Break.Size = New System.Drawing.Size(200, 22)
		Me.mnuModify_Break.Text = "Phá vỡ đối tượng"
		Me.mnuModify_Break.Visible = False
		'
		'mnuTools4
		'
		Me.mnuTools4.Name = "mnuTools4"
		Me.mnuTools4.Size = New System.Drawing.Size(195, 6)
		'
		'ConvertFont
		'
		Me.ConvertFont.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuConvertFont_TTF_to_VCF, Me.ConvertFont_SHX_to_VCF, Me.mnuIntallVecadFont})
		Me.ConvertFont.Name = "ConvertFont"
		Me.ConvertFont.Size = New System.Drawing.Size(198, 22)
		Me.ConvertFont.Text = "Chuyển đổi phông chữ"
		'
		'mnuConvertFont_TTF_to_VCF
		'
		Me.mnuConvertFont_TTF_to_VCF.Name = "mnuConvertFont_TTF_to_VCF"
		Me.mnuConvertFont_TTF_to_VCF.Size = New System.Drawing.Size(175, 22)
		Me.mnuConvertFont_TTF_to_VCF.Text = "Từ TTF sang VCF"
		'
		'ConvertFont_SHX_to_VCF
		'
		Me.ConvertFont_SHX_to_VCF.Name = "ConvertFont_SHX_to_VCF"
		Me.ConvertFont_SHX_to_VCF.Size = New System.Drawing.Size(175, 22)
		Me.ConvertFont_SHX_to_VCF.Text = "Từ SHX sang VCF"
		'
		'mnuIntallVecadFont
		'
		Me.mnuIntallVecadFont.Name = "mnuIntallVecadFont"
		Me.mnuIntallVecadFont.Size = New System.Drawing.Size(175, 22)
		Me.mnuIntallVecadFont.Text = "Cài đặt phông chữ"
		'
		'mnuTools5
		'
		Me.mnuTools5.Name = "mnuTools5"
		Me.mnuTools5.Size = New System.Drawing.Size(195, 6)
		'
		'mnuTools_InfoDraw
		'
		Me.mnuTools_InfoDraw.Name = "mnuTools_InfoDraw"
		Me.mnuTools_InfoDraw.Size = New System.Drawing.Size(198, 22)
		Me.mnuTools_InfoDraw.Text = "Thông tin bản vẽ"
		'
		'mnuTuychon
		'
		Me.mnuTuychon.Name = "mnuTuychon"
		Me.mnuTuychon.Size = New System.Drawing.Size(198, 22)
		Me.mnuTuychon.Text = "Tùy chọn..."
		'
		'mnuDiaHinh
		'
		Me.mnuDiaHinh.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuTapdiem, Me.mnuNanghacaodo, Me.ToolStripSeparator23, Me.mnuTaoLuoiTamGiac, Me.mnuSuabemat, Me.ToolStripSeparator25, Me.mnuLuuMoHinhDraw, Me.mnuLuuMoHinhFile, Me.mnuTep2, Me.mnuImportTIN, Me.ToolStripSeparator14, Me.mnuVeDuongDongMuc, Me.mnuSuadongmuc, Me.ToolStripSeparator16, Me.mnuVematcat, Me.ToolStripSeparator17, Me.mnuKLOvuong, Me.mnuKLMatcat})
		Me.mnuDiaHinh.Name = "mnuDiaHinh"
		Me.mnuDiaHinh.Size = New System.Drawing.Size(65, 20)
		Me.mnuDiaHinh.Text = "Đị&a hình"
		'
		'mnuTapdiem
		'
		Me.mnuTapdiem.Image = CType(resources.GetObject("mnuTapdiem.Image"), System.Drawing.Image)
		Me.mnuTapdiem.Name = "mnuTapdiem"
		Me.mnuTapdiem.Size = New System.Drawing.Size(259, 22)
		Me.mnuTapdiem.Text = "Xây dựng tập điểm bề mặt"
		'
		'mnuNanghacaodo
		'
		Me.mnuNanghacaodo.Image = CType(resources.GetObject("mnuNanghacaodo.Image"), System.Drawing.Image)
		Me.mnuNanghacaodo.Name = "mnuNanghacaodo"
		Me.mnuNanghacaodo.Size = New System.Drawing.Size(259, 22)
		Me.mnuNanghacaodo.Text = "Nâng hạ cao dộ điểm"
		'
		'ToolStripSeparator23
		'
		Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
		Me.ToolStripSeparator23.Size = New System.Drawing.Size(256, 6)
		'
		'mnuTaoLuoiTamGiac
		'
		Me.mnuTaoLuoiTamGiac.Image = CType(resources.GetObject("mnuTaoLuoiTamGiac.Image"), System.Drawing.Image)
		Me.mnuTaoLuoiTamGiac.Name = "mnuTaoLuoiTamGiac"
		Me.mnuTaoLuoiTamGiac.Size = New System.Drawing.Size(259, 22)
		Me.mnuTaoLuoiTamGiac.Text = "Tạo mô hình tam giác bề mặt"
		'
		'mnuSuabemat
		'
		Me.mnuSuabemat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuThemcanh, Me.mnuXoacanh, Me.mnuLatcanh, Me.ToolStripSeparator15, Me.mnuThemdiem, Me.mnuXoadiem, Me.mnuSuadiem, Me.ToolStripSeparator22, Me.mnuChonduongdut})
		Me.mnuSuabemat.Name = "mnuSuabemat"
		Me.mnuSuabemat.Size = New System.Drawing.Size(259, 22)
		Me.mnuSuabemat.Text = "Chỉnh sửa tam giác bề mặt"
		'
		'mnuThemcanh
		'
		Me.mnuThemcanh.Enabled = False
		Me.mnuThemcanh.Image = CType(resources.GetObject("mnuThemcanh.Image"), System.Drawing.Image)
		Me.mnuThemcanh.Name = "mnuThemcanh"
		Me.mnuThemcanh.Size = New System.Drawing.Size(223, 22)
		Me.mnuThemcanh.Text = "Thêm cạnh (thêm mô hình)"
		'
		'mnuXoacanh
		'
		Me.mnuXoacanh.Enabled = False
		Me.mnuXoacanh.Image = CType(resources.GetObject("mnuXoacanh.Image"), System.Drawing.Image)
		Me.mnuXoacanh.Name = "mnuXoacanh"
		Me.mnuXoacanh.Size = New System.Drawing.Size(223, 22)
		Me.mnuXoacanh.Text = "Xóa cạnh (tạo lỗ thủng)"
		'
		'mnuLatcanh
		'
		Me.mnuLatcanh.Enabled = False
		Me.mnuLatcanh.Image = CType(resources.GetObject("mnuLatcanh.Image"), System.Drawing.Image)
		Me.mnuLatcanh.Name = "mnuLatcanh"
		Me.mnuLatcanh.Size = New System.Drawing.Size(223, 22)
		Me.mnuLatcanh.Text = "Lật cạnh tam giác"
		'
		'ToolStripSeparator15
		'
		Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
		Me.ToolStripSeparator15.Size = New System.Drawing.Size(220, 6)
		'
		'mnuThemdiem
		'
		Me.mnuThemdiem.Enabled = False
		Me.mnuThemdiem.Image = CType(resources.GetObject("mnuThemdiem.Image"), System.Drawing.Image)
		Me.mnuThemdiem.Name = "mnuThemdiem"
		Me.mnuThemdiem.Size = New System.Drawing.Size(223, 22)
		Me.mnuThemdiem.Text = "Thêm điểm mô hình"
		'
		'mnuXoadiem
		'
		Me.mnuXoadiem.Enabled = False
		Me.mnuXoadiem.Image = CType(resources.GetObject("mnuXoadiem.Image"), System.Drawing.Image)
		Me.mnuXoadiem.Name = "mnuXoadiem"
		Me.mnuXoadiem.Size = New System.Drawing.Size(223, 22)
		Me.mnuXoadiem.Text = "Xóa điểm mô hình"
		'
		'mnuSuadiem
		'
		Me.mnuSuadiem.Enabled = False
		Me.mnuSuadiem.Image = CType(resources.GetObject("mnuSuadiem.Image"), System.Drawing.Image)
		Me.mnuSuadiem.Name = "mnuSuadiem"
		Me.mnuSuadiem.Size = New System.Drawing.Size(223, 22)
		Me.mnuSuadiem.Text = "Sửa điểm mô hình"
		'
		'ToolStripSeparator22
		'
		Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
		Me.ToolStripSeparator22.Size = New System.Drawing.Size(220, 6)
		'
		'mnuChonduongdut
		'
		Me.mnuChonduongdut.Enabled = False
		Me.mnuChonduongdut.Image = CType(resources.GetObject("mnuChonduongdut.Image"), System.Drawing.Image)
		Me.mnuChonduongdut.Name = "mnuChonduongdut"
		Me.mnuChonduongdut.Size = New System.Drawing.Size(223, 22)
		Me.mnuChonduongdut.Text = "Chọn đường đứt"
		'
		'ToolStripSeparator25
		'
		Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
		Me.ToolStripSeparator25.Size = New System.Drawing.Size(256, 6)
		'
		'mnuLuuMoHinhDraw
		'
		Me.mnuLuuMoHinhDraw.Name = "mnuLuuMoHinhDraw"
		Me.mnuLuuMoHinhDraw.Size = New System.Drawing.Size(259, 22)
		Me.mnuLuuMoHinhDraw.Text = "Lưu mô hình trên bản vẽ"
		'
		'mnuLuuMoHinhFile
		'
		Me.mnuLuuMoHinhFile.Name = "mnuLuuMoHinhFile"
		Me.mnuLuuMoHinhFile.Size = New System.Drawing.Size(259, 22)
		Me.mnuLuuMoHinhFile.Text = "Lưu mô hình ra tệp tin"
		'
		'mnuTep2
		'
		Me.mnuTep2.Name = "mnuTep2"
		Me.mnuTep2.Size = New System.Drawing.Size(256, 6)
		Me.mnuTep2.Visible = False
		'
		'mnuImportTIN
		'
		Me.mnuImportTIN.Name = "mnuImportTIN"
		Me.mnuImportTIN.Size = New System.Drawing.Size(259, 22)
		Me.mnuImportTIN.Text = "Nhập mô hình TIN từ tệp"
		Me.mnuImportTIN.Visible = False
		'
		'ToolStripSeparator14
		'
		Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
		Me.ToolStripSeparator14.Size = New System.Drawing.Size(256, 6)
		'
		'mnuVeDuongDongMuc
		'
		Me.mnuVeDuongDongMuc.Enabled = False
		Me.mnuVeDuongDongMuc.Image = CType(resources.GetObject("mnuVeDuongDongMuc.Image"), System.Drawing.Image)
		Me.mnuVeDuongDongMuc.Name = "mnuVeDuongDongMuc"
		Me.mnuVeDuongDongMuc.Size = New System.Drawing.Size(259, 22)
		Me.mnuVeDuongDongMuc.Text = "Vẽ đường đồng mức"
		'
		'mnuSuadongmuc
		'
		Me.mnuSuadongmuc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuPolylinetoDM, Me.mnuGhepnoiDM, Me.mnuThaydoidocaoDM, Me.mnuThaydoinhan})
		Me.mnuSuadongmuc.Name = "mnuSuadongmuc"
		Me.mnuSuadongmuc.Size = New System.Drawing.Size(259, 22)
		Me.mnuSuadongmuc.Text = "Chỉnh sửa đường đồng mức"
		'
		'mnuPolylinetoDM
		'
		Me.mnuPolylinetoDM.Name = "mnuPolylinetoDM"
		Me.mnuPolylinetoDM.Size = New System.Drawing.Size(272, 22)
		Me.mnuPolylinetoDM.Text = "Đổi Polyline thành đường đồng mức"
		'
		'mnuGhepnoiDM
		'
		Me.mnuGhepnoiDM.Name = "mnuGhepnoiDM"
		Me.mnuGhepnoiDM.Size = New System.Drawing.Size(272, 22)
		Me.mnuGhepnoiDM.Text = "Ghép nối các đường đồng mức"
		'
		'mnuThaydoidocaoDM
		'
		Me.mnuThaydoidocaoDM.Name = "mnuThaydoidocaoDM"
		Me.mnuThaydoidocaoDM.Size = New System.Drawing.Size(272, 22)
		Me.mnuThaydoidocaoDM.Text = "Thay đổi độ cao đường đồng mức"
		Me.mnuThaydoidocaoDM.Visible = False
		'
		'mnuThaydoinhan
		'
		Me.mnuThaydoinhan.Name = "mnuThaydoinhan"
		Me.mnuThaydoinhan.Size = New System.Drawing.Size(272, 22)
		Me.mnuThaydoinhan.Text = "Thay đổi nhãn đường đồng mức"
		Me.mnuThaydoinhan.Visible = False
		'
		'ToolStripSeparator16
		'
		Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
		Me.ToolStripSeparator16.Size = New System.Drawing.Size(256, 6)
		'
		'mnuVematcat
		'
		Me.mnuVematcat.Name = "mnuVematcat"
		Me.mnuVematcat.Size = New System.Drawing.Size(259, 22)
		Me.mnuVematcat.Text = "Vẽ mặt cắt tự nhiên"
		'
		'ToolStripSeparator17
		'
		Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
		Me.ToolStripSeparator17.Size = New System.Drawing.Size(256, 6)
		'
		'mnuKLOvuong
		'
		Me.mnuKLOvuong.Name = "mnuKLOvuong"
		Me.mnuKLOvuong.Size = New System.Drawing.Size(259, 22)
		Me.mnuKLOvuong.Text = "Tính k.l đào đắp theo lưới ô vuông"
		'
		'mnuKLMatcat
		'
		Me.mnuKLMatcat.Name = "mnuKLMatcat"
		Me.mnuKLMatcat.Size = New System.Drawing.Size(259, 22)
		Me.mnuKLMatcat.Text = "Tính k.l đào đắp theo mặt cắt"
		'
		'mnuBando
		'
		Me.mnuBando.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuChenkhungBD, Me.mnuChuyendoi, Me.mnuPhanmanhBD, Me.ToolStripSeparator13, Me.mnuKyhieuBD})
		Me.mnuBando.Name = "mnuBando"
		Me.mnuBando.Size = New System.Drawing.Size(58, 20)
		Me.mnuBando.Text = "&Bản đồ"
		'
		'mnuChenkhungBD
		'
		Me.mnuChenkhungBD.Name = "mnuChenkhungBD"
		Me.mnuChenkhungBD.Size = New System.Drawing.Size(229, 22)
		Me.mnuChenkhungBD.Text = "Chèn khung bản đồ"
		'
		'mnuChuyendoi
		'
		Me.mnuChuyendoi.Name = "mnuChuyendoi"
		Me.mnuChuyendoi.Size = New System.Drawing.Size(229, 22)
		Me.mnuChuyendoi.Text = "Chuyển đổi hệ tọa độ bản vẽ"
		'
		'mnuPhanmanhBD
		'
		Me.mnuPhanmanhBD.Enabled = False
		Me.mnuPhanmanhBD.Name = "mnuPhanmanhBD"
		Me.mnuPhanmanhBD.Size = New System.Drawing.Size(229, 22)
		Me.mnuPhanmanhBD.Text = "Phân mảnh bản đồ"
		'
		'ToolStripSeparator13
		'
		Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
		Me.ToolStripSeparator13.Size = New System.Drawing.Size(226, 6)
		'
		'mnuKyhieuBD
		'
		Me.mnuKyhieuBD.Enabled = False
		Me.mnuKyhieuBD.Name = "mnuKyhieuBD"
		Me.mnuKyhieuBD.Size = New System.Drawing.Size(229, 22)
		Me.mnuKyhieuBD.Text = "Ký hiệu bản đồ"
		'
		'mnuTienich
		'
		Me.mnuTienich.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuConvert2D, Me.ToolStripSeparator27, Me.mnuRaidiem, Me.mnu})
		Me.mnuTienich.Name = "mnuTienich"
		Me.mnuTienich.Size = New System.Drawing.Size(62, 20)
		Me.mnuTienich.Text = "Tiện ích"
		'
		'mnuConvert2D
		'
		Me.mnuConvert2D.Name = "mnuConvert2D"
		Me.mnuConvert2D.Size = New System.Drawing.Size(189, 22)
		Me.mnuConvert2D.Text = "Chuyển bản vẽ về 2D"
		'
		'ToolStripSeparator27
		'
		Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
		Me.ToolStripSeparator27.Size = New System.Drawing.Size(186, 6)
		'
		'mnuRaidiem
		'
		Me.mnuRaidiem.Name = "mnuRaidiem"
		Me.mnuRaidiem.Size = New System.Drawing.Size(189, 22)
		Me.mnuRaidiem.Text = "Rải điểm đo"
		'
		'mnu
		'
		Me.mnu.Name = "mnu"
		Me.mnu.Size = New System.Drawing.Size(189, 22)
		Me.mnu.Text = "?"
		'
		'TrợgiúpToolStripMenuItem
		'
		Me.TrợgiúpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuHelp})
		Me.TrợgiúpToolStripMenuItem.Name = "TrợgiúpToolStripMenuItem"
		Me.TrợgiúpToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
		Me.TrợgiúpToolStripMenuItem.Text = "Trợ &giúp"
		'
		'mnuHelp
		'
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
		Me.mnuHelp.Size = New System.Drawing.Size(207, 22)
		Me.mnuHelp.Text = "Hướng dẫn sử dụng"
		'
		'sbStatusBar
		'
		Me.sbStatusBar.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.sbStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me.ToolStripStatus, Me.ProgressBar1, Me.ToolStripStatusF3, Me.ToolStripStatusF7, Me.ToolStripStatusF8, Me.ToolStripStatusF9})
		Me.sbStatusBar.Location = New System.Drawing.Point(0, 543)
		Me.sbStatusBar.Name = "sbStatusBar"
		Me.sbStatusBar.Size = New System.Drawing.Size(901, 24)
		Me.sbStatusBar.TabIndex = 6
		Me.sbStatusBar.Text = "sbStatusBar"
		'
		'ToolStripStatus
		'
		Me.ToolStripStatus.AutoSize = False
		Me.ToolStripStatus.Margin = New System.Windows.Forms.Padding(30, 3, 0, 2)
		Me.ToolStripStatus.Name = "ToolStripStatus"
		Me.ToolStripStatus.Size = New System.Drawing.Size(300, 19)
		Me.ToolStripStatus.Text = "F1 - Trợ giúp"
		Me.ToolStripStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ProgressBar1
		'
		Me.ProgressBar1.BackColor = System.Drawing.SystemColors.Control
		Me.ProgressBar1.ForeColor = System.Drawing.Color.Blue
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(400, 18)
		Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		'
		'ToolStripStatusF3
		'
		Me.ToolStripStatusF3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.ToolStripStatusF3.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
		Me.ToolStripStatusF3.DoubleClickEnabled = True
		Me.ToolStripStatusF3.Name = "ToolStripStatusF3"
		Me.ToolStripStatusF3.Size = New System.Drawing.Size(80, 19)
		Me.ToolStripStatusF3.Text = "F3 - Bắt dính"
		'
		'ToolStripStatusF7
		'
		Me.ToolStripStatusF7.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.ToolStripStatusF7.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
		Me.ToolStripStatusF7.Name = "ToolStripStatusF7"
		Me.ToolStripStatusF7.Size = New System.Drawing.Size(79, 19)
		Me.ToolStripStatusF7.Text = "F7 - Mắt lưới"
		'
		'ToolStripStatusF8
		'
		Me.ToolStripStatusF8.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.ToolStripStatusF8.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
		Me.ToolStripStatusF8.DoubleClickEnabled = True
		Me.ToolStripStatusF8.Name = "ToolStripStatusF8"
		Me.ToolStripStatusF8.Size = New System.Drawing.Size(93, 19)
		Me.ToolStripStatusF8.Text = "F8 - Vuông góc"
		'
		'ToolStripStatusF9
		'
		Me.ToolStripStatusF9.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.ToolStripStatusF9.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
		Me.ToolStripStatusF9.Name = "ToolStripStatusF9"
		Me.ToolStripStatusF9.Size = New System.Drawing.Size(133, 19)
		Me.ToolStripStatusF9.Text = "F9 - Bắt điểm mắt lưới"
		'
		'tbDraw
		'
		Me.tbDraw.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.tbDraw.Dock = System.Windows.Forms.DockStyle.None
		Me.tbDraw.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me.tbDraw_Line, Me.tbDraw_Polyline, Me.tbDraw_Polygon, Me.tbDraw_Rect, Me.tbDraw_Arc, Me.tbDraw_Circle, Me.tbDraw_Spline, Me.tbDraw_Ellipse, Me.tbDraw_EllipseArc, Me.tbDraw_InsertBlock, Me.tbDraw_MakeBlock, Me._tbDraw_Button11, Me._tbDraw_Button12})
		Me.tbDraw.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
		Me.tbDraw.Location = New System.Drawing.Point(2, 74)
		Me.tbDraw.Name = "tbDraw"
		Me.tbDraw.Size = New System.Drawing.Size(26, 331)
		Me.tbDraw.TabIndex = 18
		'
		'tbDraw_Line
		'
		Me.tbDraw_Line.AutoSize = False
		Me.tbDraw_Line.Image = CType(resources.GetObject("tbDraw_Line.Image"), System.Drawing.Image)
		Me.tbDraw_Line.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbDraw_Line.Name = "tbDraw_Line"
		Me.tbDraw_Line.Size = New System.Drawing.Size(25, 24)
		Me.tbDraw_Line.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.tbDraw_Line.ToolTipText = "Vẽ đoạn thẳng"
		'
		'tbDraw_Polyline
		'
		Me.tbDraw_Polyline.AutoSize = False
		Me.tbDraw_Polyline.Image = CType(resources.GetObject("tbDraw_Polyline.Image"), System.Drawing.Image)
		Me.tbDraw_Polyline.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbDraw_Polyline.Name = "tbDraw_Polyline"
		Me.tbDraw_Polyline.Size = New System.Drawing.Size(25, 24)
		Me.tbDraw_Polyline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.tbDraw_Polyline.ToolTipText = "Vẽ đường thẳng"
		'
		'tbDraw_Polygon
		'
		Me.tbDraw_Polygon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbDraw_Polygon.Image = CType(resources.GetObject("tbDraw_Polygon.Image"), System.Drawing.Image)
		Me.tbDraw_Polygon.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbDraw_Polygon.Name = "tbDraw_Polygon"
		Me.tbDraw_Polygon.Size = New System.Drawing.Size(24, 20)
		Me.tbDraw_Polygon.ToolTipText = "Vẽ đa giác"
		'
		'tbDraw_Rect
		'
		Me.tbDraw_Rect.AutoSize = False
		Me.tbDraw_Rect.Image = CType(resources.GetObject("tbDraw_Rect.Image"), System.Drawing.Image)
		Me.tbDraw_Rect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbDraw_Rect.Name = "tbDraw_Rect"
		Me.tbDraw_Rect.Size = New System.Drawing.Size(25, 24)
		Me.tbDraw_Rect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.tbDraw_Rect.ToolTipText = "Vẽ hình chữ nhật"
		'
		'tbDraw_Arc
		'
		Me.tbDraw_Arc.AutoSize = False
		Me.tbDraw_Arc.Image = CType(resources.GetObject("tbDraw_Arc.Image"), System.Drawing.Image)
		Me.tbDraw_Arc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbDraw_Arc.Name = "tbDraw_Arc"
		Me.tbDraw_Arc.Size = New System.Drawing.Size(25, 24)
		Me.tbDraw_Arc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.tbDraw_Arc.ToolTipText = "Vẽ cung tròn"
		'
		'tbDraw_Circle
		'
		Me.tbDraw_Circle.AutoSize = False
		Me.tbDraw_Circle.Image = CType(resources.GetObject("tbDraw_Circle.Image"), System.Drawing.Image)
		Me.tbDraw_Circle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbDraw_Circle.Name = "tbDraw_Circle"
		Me.tbDraw_Circle.Size = New System.Drawing.Size(25, 24)
		Me.tbDraw_Circle.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.tbDraw_Circle.ToolTipText = "Vẽ đường tròn"
		'
		'tbDraw_Spline
		'
		Me.tbDraw_Spline.AutoSize = False
		Me.tbDraw_Spline.Image = CType(resources.GetObject("tbDraw_Spline.Image"), System.Drawing.Image)
		Me.tbDraw_Spline.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbDraw_Spline.Name = "tbDraw_Spline"
		Me.tbDraw_Spline.Size = New System.Drawing.Size(25, 24)
		Me.tbDraw_Spline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.tbDraw_Spline.ToolTipText = "Vẽ đường Spline"
		'
		'tbDraw_Ellipse
		'
		Me.tbDraw_Ellipse.AutoSize = False
		Me.tbDraw_Ellipse.Image = CType(resources.GetObject("tbDraw_Ellipse.Image"), System.Drawing.Image)
		Me.tbDraw_Ellipse.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbDraw_Ellipse.Name = "tbDraw_Ellipse"
		Me.tbDraw_Ellipse.Size = New System.Drawing.Size(25, 24)
		Me.tbDraw_Ellipse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.tbDraw_Ellipse.ToolTipText = "Vẽ Ellip"
		'
		'tbDraw_EllipseArc
		'
		Me.tbDraw_EllipseArc.AutoSize = False
		Me.tbDraw_EllipseArc.Image = CType(resources.GetObject("tbDraw_EllipseArc.Image"), System.Drawing.Image)
		Me.tbDraw_EllipseArc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbDraw_EllipseArc.Name = "tbDraw_EllipseArc"
		Me.tbDraw_EllipseArc.Size = New System.Drawing.Size(25, 24)
		Me.tbDraw_EllipseArc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.tbDraw_EllipseArc.Visible = False
		'
		'tbDraw_InsertBlock
		'
		Me.tbDraw_InsertBlock.AutoSize = False
		Me.tbDraw_InsertBlock.Image = CType(resources.GetObject("tbDraw_InsertBlock.Image"), System.Drawing.Image)
		Me.tbDraw_InsertBlock.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbDraw_InsertBlock.Name = "tbDraw_InsertBlock"
		Me.tbDraw_InsertBlock.Size = New System.Drawing.Size(25, 24)
		Me.tbDraw_InsertBlock.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.tbDraw_InsertBlock.ToolTipText = "Chèn khối"
		'
		'tbDraw_MakeBlock
		'
		Me.tbDraw_MakeBlock.AutoSize = False
		Me.tbDraw_MakeBlock.Image = CType(resources.GetObject("tbDraw_MakeBlock.Image"), System.Drawing.Image)
		Me.tbDraw_MakeBlock.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbDraw_MakeBlock.Name = "tbDraw_MakeBlock"
		Me.tbDraw_MakeBlock.Size = New System.Drawing.Size(25, 24)
		Me.tbDraw_MakeBlock.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.tbDraw_MakeBlock.ToolTipText = "Tạo khối"
		'
		'_tbDraw_Button11
		'
		Me._tbDraw_Button11.AutoSize = False
		Me._tbDraw_Button11.Image = CType(resources.GetObject("_tbDraw_Button11.Image"), System.Drawing.Image)
		Me._tbDraw_Button11.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbDraw_Button11.Name = "_tbDraw_Button11"
		Me._tbDraw_Button11.Size = New System.Drawing.Size(25, 24)
		Me._tbDraw_Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbDraw_Button11.ToolTipText = "Vẽ điểm"
		'
		'_tbDraw_Button12
		'
		Me._tbDraw_Button12.AutoSize = False
		Me._tbDraw_Button12.Image = CType(resources.GetObject("_tbDraw_Button12.Image"), System.Drawing.Image)
		Me._tbDraw_Button12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbDraw_Button12.Name = "_tbDraw_Button12"
		Me._tbDraw_Button12.Size = New System.Drawing.Size(25, 24)
		Me._tbDraw_Button12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbDraw_Button12.ToolTipText = "Vẽ chữ"
		'
		'tbSnap
		'
		Me.tbSnap.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.tbSnap.Dock = System.Windows.Forms.DockStyle.None
		Me.tbSnap.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me._tbSnap_Button1, Me._tbSnap_Button2, Me._tbSnap_Button3, Me._tbSnap_Button4, Me._tbSnap_Button5, Me._tbSnap_Button6, Me._tbSnap_Button7, Me._tbSnap_Button8, Me._tbSnap_Button9, Me._tbSnap_Button10})
		Me.tbSnap.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
		Me.tbSnap.Location = New System.Drawing.Point(2, 403)
		Me.tbSnap.Name = "tbSnap"
		Me.tbSnap.Size = New System.Drawing.Size(26, 254)
		Me.tbSnap.TabIndex = 19
		'
		'_tbSnap_Button1
		'
		Me._tbSnap_Button1.AutoSize = False
		Me._tbSnap_Button1.Image = CType(resources.GetObject("_tbSnap_Button1.Image"), System.Drawing.Image)
		Me._tbSnap_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbSnap_Button1.Name = "_tbSnap_Button1"
		Me._tbSnap_Button1.Size = New System.Drawing.Size(25, 24)
		Me._tbSnap_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbSnap_Button1.ToolTipText = "Bắt điểm đầu, cuối"
		'
		'_tbSnap_Button2
		'
		Me._tbSnap_Button2.AutoSize = False
		Me._tbSnap_Button2.Image = CType(resources.GetObject("_tbSnap_Button2.Image"), System.Drawing.Image)
		Me._tbSnap_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbSnap_Button2.Name = "_tbSnap_Button2"
		Me._tbSnap_Button2.Size = New System.Drawing.Size(25, 24)
		Me._tbSnap_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbSnap_Button2.ToolTipText = "Bắt điểm giữa"
		'
		'_tbSnap_Button3
		'
		Me._tbSnap_Button3.AutoSize = False
		Me._tbSnap_Button3.Image = CType(resources.GetObject("_tbSnap_Button3.Image"), System.Drawing.Image)
		Me._tbSnap_Button3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbSnap_Button3.Name = "_tbSnap_Button3"
		Me._tbSnap_Button3.Size = New System.Drawing.Size(25, 24)
		Me._tbSnap_Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbSnap_Button3.ToolTipText = "Bắt điểm giao"
		'
		'_tbSnap_Button4
		'
		Me._tbSnap_Button4.AutoSize = False
		Me._tbSnap_Button4.Image = CType(resources.GetObject("_tbSnap_Button4.Image"), System.Drawing.Image)
		Me._tbSnap_Button4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbSnap_Button4.Name = "_tbSnap_Button4"
		Me._tbSnap_Button4.Size = New System.Drawing.Size(25, 24)
		Me._tbSnap_Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbSnap_Button4.ToolTipText = "B¾t ®iÓm giao"
		Me._tbSnap_Button4.Visible = False
		'
		'_tbSnap_Button5
		'
		Me._tbSnap_Button5.AutoSize = False
		Me._tbSnap_Button5.Image = CType(resources.GetObject("_tbSnap_Button5.Image"), System.Drawing.Image)
		Me._tbSnap_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbSnap_Button5.Name = "_tbSnap_Button5"
		Me._tbSnap_Button5.Size = New System.Drawing.Size(25, 24)
		Me._tbSnap_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbSnap_Button5.ToolTipText = "Bắt điểm tâm"
		'
		'_tbSnap_Button6
		'
		Me._tbSnap_Button6.AutoSize = False
		Me._tbSnap_Button6.Image = CType(resources.GetObject("_tbSnap_Button6.Image"), System.Drawing.Image)
		Me._tbSnap_Button6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbSnap_Button6.Name = "_tbSnap_Button6"
		Me._tbSnap_Button6.Size = New System.Drawing.Size(25, 24)
		Me._tbSnap_Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbSnap_Button6.ToolTipText = "Bắt điểm phần tư đường tròn"
		'
		'_tbSnap_Button7
		'
		Me._tbSnap_Button7.AutoSize = False
		Me._tbSnap_Button7.Image = CType(resources.GetObject("_tbSnap_Button7.Image"), System.Drawing.Image)
		Me._tbSnap_Button7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbSnap_Button7.Name = "_tbSnap_Button7"
		Me._tbSnap_Button7.Size = New System.Drawing.Size(25, 24)
		Me._tbSnap_Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbSnap_Button7.ToolTipText = "Bắt điểm tiếp xúc"
		'
		'_tbSnap_Button8
		'
		Me._tbSnap_Button8.AutoSize = False
		Me._tbSnap_Button8.Image = CType(resources.GetObject("_tbSnap_Button8.Image"), System.Drawing.Image)
		Me._tbSnap_Button8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbSnap_Button8.Name = "_tbSnap_Button8"
		Me._tbSnap_Button8.Size = New System.Drawing.Size(25, 24)
		Me._tbSnap_Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbSnap_Button8.ToolTipText = "Bắt điểm vuông góc"
		'
		'_tbSnap_Button9
		'
		Me._tbSnap_Button9.AutoSize = False
		Me._tbSnap_Button9.Image = CType(resources.GetObject("_tbSnap_Button9.Image"), System.Drawing.Image)
		Me._tbSnap_Button9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbSnap_Button9.Name = "_tbSnap_Button9"
		Me._tbSnap_Button9.Size = New System.Drawing.Size(25, 24)
		Me._tbSnap_Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbSnap_Button9.ToolTipText = "Bắt điểm nút"
		'
		'_tbSnap_Button10
		'
		Me._tbSnap_Button10.AutoSize = False
		Me._tbSnap_Button10.Image = CType(resources.GetObject("_tbSnap_Button10.Image"), System.Drawing.Image)
		Me._tbSnap_Button10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbSnap_Button10.Name = "_tbSnap_Button10"
		Me._tbSnap_Button10.Size = New System.Drawing.Size(25, 24)
		Me._tbSnap_Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbSnap_Button10.ToolTipText = "Bắt điểm gần nhất"
		'
		'tbModify
		'
		Me.tbModify.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.tbModify.Dock = System.Windows.Forms.DockStyle.None
		Me.tbModify.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me._tbModify_Button1, Me._tbModify_Button2, Me._tbModify_Button3, Me._tbModify_Button4, Me._tbModify_Button5, Me._tbModify_Button6, Me._tbModify_Button7, Me._tbModify_Button8, Me._tbModify_Button9, Me._tbModify_Button10, Me._tbModify_Button11, Me._tbModify_Button12, Me._tbModify_Button13, Me._tbModify_Button14})
		Me.tbModify.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
		Me.tbModify.Location = New System.Drawing.Point(759, 304)
		Me.tbModify.Name = "tbModify"
		Me.tbModify.Size = New System.Drawing.Size(26, 254)
		Me.tbModify.TabIndex = 20
		'
		'_tbModify_Button1
		'
		Me._tbModify_Button1.AutoSize = False
		Me._tbModify_Button1.Image = CType(resources.GetObject("_tbModify_Button1.Image"), System.Drawing.Image)
		Me._tbModify_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button1.Name = "_tbModify_Button1"
		Me._tbModify_Button1.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button1.ToolTipText = "Xoá đối tượng"
		'
		'_tbModify_Button2
		'
		Me._tbModify_Button2.AutoSize = False
		Me._tbModify_Button2.Image = CType(resources.GetObject("_tbModify_Button2.Image"), System.Drawing.Image)
		Me._tbModify_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button2.Name = "_tbModify_Button2"
		Me._tbModify_Button2.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button2.ToolTipText = "Sao chép đối tượng"
		'
		'_tbModify_Button3
		'
		Me._tbModify_Button3.AutoSize = False
		Me._tbModify_Button3.Image = CType(resources.GetObject("_tbModify_Button3.Image"), System.Drawing.Image)
		Me._tbModify_Button3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button3.Name = "_tbModify_Button3"
		Me._tbModify_Button3.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button3.ToolTipText = "Lấy đối xứng đối tượng"
		'
		'_tbModify_Button4
		'
		Me._tbModify_Button4.AutoSize = False
		Me._tbModify_Button4.Image = CType(resources.GetObject("_tbModify_Button4.Image"), System.Drawing.Image)
		Me._tbModify_Button4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button4.Name = "_tbModify_Button4"
		Me._tbModify_Button4.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button4.ToolTipText = "Tịnh tiến đối tượng"
		Me._tbModify_Button4.Visible = False
		'
		'_tbModify_Button5
		'
		Me._tbModify_Button5.AutoSize = False
		Me._tbModify_Button5.Image = CType(resources.GetObject("_tbModify_Button5.Image"), System.Drawing.Image)
		Me._tbModify_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button5.Name = "_tbModify_Button5"
		Me._tbModify_Button5.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button5.ToolTipText = "Trải mảng đối tượng"
		Me._tbModify_Button5.Visible = False
		'
		'_tbModify_Button6
		'
		Me._tbModify_Button6.AutoSize = False
		Me._tbModify_Button6.Image = CType(resources.GetObject("_tbModify_Button6.Image"), System.Drawing.Image)
		Me._tbModify_Button6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button6.Name = "_tbModify_Button6"
		Me._tbModify_Button6.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button6.ToolTipText = "Di chuyển đối tượng"
		'
		'_tbModify_Button7
		'
		Me._tbModify_Button7.AutoSize = False
		Me._tbModify_Button7.Image = CType(resources.GetObject("_tbModify_Button7.Image"), System.Drawing.Image)
		Me._tbModify_Button7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button7.Name = "_tbModify_Button7"
		Me._tbModify_Button7.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button7.ToolTipText = "Xoay đối tượng"
		'
		'_tbModify_Button8
		'
		Me._tbModify_Button8.AutoSize = False
		Me._tbModify_Button8.Image = CType(resources.GetObject("_tbModify_Button8.Image"), System.Drawing.Image)
		Me._tbModify_Button8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button8.Name = "_tbModify_Button8"
		Me._tbModify_Button8.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button8.ToolTipText = "Thu phóng đối tượng theo tỷ lệ"
		'
		'_tbModify_Button9
		'
		Me._tbModify_Button9.AutoSize = False
		Me._tbModify_Button9.Image = CType(resources.GetObject("_tbModify_Button9.Image"), System.Drawing.Image)
		Me._tbModify_Button9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button9.Name = "_tbModify_Button9"
		Me._tbModify_Button9.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button9.Visible = False
		'
		'_tbModify_Button10
		'
		Me._tbModify_Button10.AutoSize = False
		Me._tbModify_Button10.Image = CType(resources.GetObject("_tbModify_Button10.Image"), System.Drawing.Image)
		Me._tbModify_Button10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button10.Name = "_tbModify_Button10"
		Me._tbModify_Button10.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button10.ToolTipText = "Chặt đối tượng"
		'
		'_tbModify_Button11
		'
		Me._tbModify_Button11.AutoSize = False
		Me._tbModify_Button11.Image = CType(resources.GetObject("_tbModify_Button11.Image"), System.Drawing.Image)
		Me._tbModify_Button11.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button11.Name = "_tbModify_Button11"
		Me._tbModify_Button11.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button11.ToolTipText = "Lao đối tượng"
		'
		'_tbModify_Button12
		'
		Me._tbModify_Button12.AutoSize = False
		Me._tbModify_Button12.Image = CType(resources.GetObject("_tbModify_Button12.Image"), System.Drawing.Image)
		Me._tbModify_Button12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button12.Name = "_tbModify_Button12"
		Me._tbModify_Button12.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button12.Visible = False
		'
		'_tbModify_Button13
		'
		Me._tbModify_Button13.AutoSize = False
		Me._tbModify_Button13.Image = CType(resources.GetObject("_tbModify_Button13.Image"), System.Drawing.Image)
		Me._tbModify_Button13.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button13.Name = "_tbModify_Button13"
		Me._tbModify_Button13.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button13.Visible = False
		'
		'_tbModify_Button14
		'
		Me._tbModify_Button14.AutoSize = False
		Me._tbModify_Button14.Image = CType(resources.GetObject("_tbModify_Button14.Image"), System.Drawing.Image)
		Me._tbModify_Button14.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbModify_Button14.Name = "_tbModify_Button14"
		Me._tbModify_Button14.Size = New System.Drawing.Size(25, 24)
		Me._tbModify_Button14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbModify_Button14.ToolTipText = "Phá vỡ đối tượng"
		'
		'tbDimension
		'
		Me.tbDimension.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.tbDimension.Dock = System.Windows.Forms.DockStyle.None
		Me.tbDimension.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me._tbDimension_Button1, Me._tbDimension_Button2, Me._tbDimension_Button3, Me._tbDimension_Button4, Me._tbDimension_Button5, Me._tbDimension_Button6})
		Me.tbDimension.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
		Me.tbDimension.Location = New System.Drawing.Point(759, 74)
		Me.tbDimension.Name = "tbDimension"
		Me.tbDimension.Size = New System.Drawing.Size(26, 173)
		Me.tbDimension.TabIndex = 21
		'
		'_tbDimension_Button1
		'
		Me._tbDimension_Button1.AutoSize = False
		Me._tbDimension_Button1.Image = CType(resources.GetObject("_tbDimension_Button1.Image"), System.Drawing.Image)
		Me._tbDimension_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbDimension_Button1.Name = "_tbDimension_Button1"
		Me._tbDimension_Button1.Size = New System.Drawing.Size(25, 24)
		Me._tbDimension_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbDimension_Button1.ToolTipText = "Kích thước ngang, dọc"
		'
		'_tbDimension_Button2
		'
		Me._tbDimension_Button2.AutoSize = False
		Me._tbDimension_Button2.Image = CType(resources.GetObject("_tbDimension_Button2.Image"), System.Drawing.Image)
		Me._tbDimension_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbDimension_Button2.Name = "_tbDimension_Button2"
		Me._tbDimension_Button2.Size = New System.Drawing.Size(25, 24)
		Me._tbDimension_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbDimension_Button2.ToolTipText = "Kích thước nghiêng"
		'
		'_tbDimension_Button3
		'
		Me._tbDimension_Button3.AutoSize = False
		Me._tbDimension_Button3.Image = CType(resources.GetObject("_tbDimension_Button3.Image"), System.Drawing.Image)
		Me._tbDimension_Button3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbDimension_Button3.Name = "_tbDimension_Button3"
		Me._tbDimension_Button3.Size = New System.Drawing.Size(25, 24)
		Me._tbDimension_Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbDimension_Button3.ToolTipText = "Toạ độ theo trục"
		'
		'_tbDimension_Button4
		'
		Me._tbDimension_Button4.AutoSize = False
		Me._tbDimension_Button4.Image = CType(resources.GetObject("_tbDimension_Button4.Image"), System.Drawing.Image)
		Me._tbDimension_Button4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbDimension_Button4.Name = "_tbDimension_Button4"
		Me._tbDimension_Button4.Size = New System.Drawing.Size(25, 24)
		Me._tbDimension_Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbDimension_Button4.ToolTipText = "Bán kính đường tròn"
		'
		'_tbDimension_Button5
		'
		Me._tbDimension_Button5.AutoSize = False
		Me._tbDimension_Button5.Image = CType(resources.GetObject("_tbDimension_Button5.Image"), System.Drawing.Image)
		Me._tbDimension_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbDimension_Button5.Name = "_tbDimension_Button5"
		Me._tbDimension_Button5.Size = New System.Drawing.Size(25, 24)
		Me._tbDimension_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbDimension_Button5.ToolTipText = "Đường kính vòng tròn"
		'
		'_tbDimension_Button6
		'
		Me._tbDimension_Button6.AutoSize = False
		Me._tbDimension_Button6.Image = CType(resources.GetObject("_tbDimension_Button6.Image"), System.Drawing.Image)
		Me._tbDimension_Button6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbDimension_Button6.Name = "_tbDimension_Button6"
		Me._tbDimension_Button6.Size = New System.Drawing.Size(25, 24)
		Me._tbDimension_Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbDimension_Button6.ToolTipText = "Trị đo góc"
		'
		'tbInquiry
		'
		Me.tbInquiry.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.tbInquiry.Dock = System.Windows.Forms.DockStyle.None
		Me.tbInquiry.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me._tbInquiry_Button1, Me._tbInquiry_Button2})
		Me.tbInquiry.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
		Me.tbInquiry.Location = New System.Drawing.Point(759, 247)
		Me.tbInquiry.Name = "tbInquiry"
		Me.tbInquiry.Size = New System.Drawing.Size(26, 57)
		Me.tbInquiry.TabIndex = 22
		'
		'_tbInquiry_Button1
		'
		Me._tbInquiry_Button1.AutoSize = False
		Me._tbInquiry_Button1.Image = CType(resources.GetObject("_tbInquiry_Button1.Image"), System.Drawing.Image)
		Me._tbInquiry_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbInquiry_Button1.Name = "_tbInquiry_Button1"
		Me._tbInquiry_Button1.Size = New System.Drawing.Size(25, 20)
		Me._tbInquiry_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbInquiry_Button1.ToolTipText = "Tính khoảng cách"
		'
		'_tbInquiry_Button2
		'
		Me._tbInquiry_Button2.AutoSize = False
		Me._tbInquiry_Button2.Image = CType(resources.GetObject("_tbInquiry_Button2.Image"), System.Drawing.Image)
		Me._tbInquiry_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbInquiry_Button2.Name = "_tbInquiry_Button2"
		Me._tbInquiry_Button2.Size = New System.Drawing.Size(25, 20)
		Me._tbInquiry_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbInquiry_Button2.ToolTipText = "Tính diện tích"
		'
		'tbToolBarTop
		'
		Me.tbToolBarTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tbToolBarTop.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me.tbTopNew, Me.tbTopOpen, Me.tbTopOpenR, Me.tbTopSave, Me.ToolStripSeparator2, Me.tbTopPrint, Me.tbTopPreview, Me.ToolStripSeparator3, Me.tbTopCut, Me.tbTopCopy, Me.tbTopPaste, Me.ToolStripSeparator5, Me.tbTopUndo, Me.tbTopRedo, Me.ToolStripSeparator6, Me.tbTopPan, Me.ToolStripSeparator4, Me.tbTopZoom, Me.tbTopZoomIn, Me.tbTopZoomOut, Me.tbTopZoomW, Me.tbTopZoomE, Me.tbTopZoomP, Me.ToolStripSeparator7, Me.tbProperties, Me.ToolStripButton3, Me.tbXemnhanh, Me.ToolStripSeparator18, Me.tbTopPoints, Me.tbTopTIN, Me.ToolStripSeparator19, Me.tbTopAddline, Me.tbTopDelline, Me.tbTopFlipface, Me.ToolStripButton6, Me.tbTopAddPoint, Me.tbTopDelPoint, Me.tbTopEditPoint, Me.ToolStripSeparator20, Me.tbTopBreakline, Me.tbTopBound, Me.ToolStripSeparator21, Me.tbTopContou, Me.ToolStripSeparator26, Me.ToolStripButton1})
		Me.tbToolBarTop.Location = New System.Drawing.Point(0, 24)
		Me.tbToolBarTop.Name = "tbToolBarTop"
		Me.tbToolBarTop.Size = New System.Drawing.Size(901, 25)
		Me.tbToolBarTop.TabIndex = 25
		Me.tbToolBarTop.Text = "ToolStrip1"
		'
		'tbTopNew
		'
		Me.tbTopNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopNew.Image = CType(resources.GetObject("tbTopNew.Image"), System.Drawing.Image)
		Me.tbTopNew.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopNew.Name = "tbTopNew"
		Me.tbTopNew.Size = New System.Drawing.Size(23, 22)
		Me.tbTopNew.ToolTipText = "Tạo mới"
		'
		'tbTopOpen
		'
		Me.tbTopOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopOpen.Image = CType(resources.GetObject("tbTopOpen.Image"), System.Drawing.Image)
		Me.tbTopOpen.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopOpen.Name = "tbTopOpen"
		Me.tbTopOpen.Size = New System.Drawing.Size(23, 22)
		Me.tbTopOpen.ToolTipText = "Mở tệp tin"
		'
		'tbTopOpenR
		'
		Me.tbTopOpenR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopOpenR.Image = CType(resources.GetObject("tbTopOpenR.Image"), System.Drawing.Image)
		Me.tbTopOpenR.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopOpenR.Name = "tbTopOpenR"
		Me.tbTopOpenR.Size = New System.Drawing.Size(23, 22)
		Me.tbTopOpenR.Text = "Mở tệp tin đã mở"
		'
		'tbTopSave
		'
		Me.tbTopSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopSave.Image = CType(resources.GetObject("tbTopSave.Image"), System.Drawing.Image)
		Me.tbTopSave.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopSave.Name = "tbTopSave"
		Me.tbTopSave.Size = New System.Drawing.Size(23, 22)
		Me.tbTopSave.ToolTipText = "Lưu tệp tin"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
		'
		'tbTopPrint
		'
		Me.tbTopPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopPrint.Image = CType(resources.GetObject("tbTopPrint.Image"), System.Drawing.Image)
		Me.tbTopPrint.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopPrint.Name = "tbTopPrint"
		Me.tbTopPrint.Size = New System.Drawing.Size(23, 22)
		Me.tbTopPrint.ToolTipText = "In ấn"
		'
		'tbTopPreview
		'
		Me.tbTopPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopPreview.Image = CType(resources.GetObject("tbTopPreview.Image"), System.Drawing.Image)
		Me.tbTopPreview.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopPreview.Name = "tbTopPreview"
		Me.tbTopPreview.Size = New System.Drawing.Size(23, 22)
		Me.tbTopPreview.ToolTipText = "Xem trước khi in"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
		'
		'tbTopCut
		'
		Me.tbTopCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopCut.Image = CType(resources.GetObject("tbTopCut.Image"), System.Drawing.Image)
		Me.tbTopCut.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopCut.Name = "tbTopCut"
		Me.tbTopCut.Size = New System.Drawing.Size(23, 22)
		Me.tbTopCut.ToolTipText = "Cắt"
		'
		'tbTopCopy
		'
		Me.tbTopCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopCopy.Image = CType(resources.GetObject("tbTopCopy.Image"), System.Drawing.Image)
		Me.tbTopCopy.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopCopy.Name = "tbTopCopy"
		Me.tbTopCopy.Size = New System.Drawing.Size(23, 22)
		Me.tbTopCopy.ToolTipText = "Sao chép"
		'
		'tbTopPaste
		'
		Me.tbTopPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopPaste.Image = CType(resources.GetObject("tbTopPaste.Image"), System.Drawing.Image)
		Me.tbTopPaste.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopPaste.Name = "tbTopPaste"
		Me.tbTopPaste.Size = New System.Drawing.Size(23, 22)
		Me.tbTopPaste.ToolTipText = "Dán"
		'
		'ToolStripSeparator5
		'
		Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
		Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
		'
		'tbTopUndo
		'
		Me.tbTopUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopUndo.Image = CType(resources.GetObject("tbTopUndo.Image"), System.Drawing.Image)
		Me.tbTopUndo.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopUndo.Name = "tbTopUndo"
		Me.tbTopUndo.Size = New System.Drawing.Size(23, 22)
		Me.tbTopUndo.ToolTipText = "Hoàn tác"
		'
		'tbTopRedo
		'
		Me.tbTopRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopRedo.Image = CType(resources.GetObject("tbTopRedo.Image"), System.Drawing.Image)
		Me.tbTopRedo.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopRedo.Name = "tbTopRedo"
		Me.tbTopRedo.Size = New System.Drawing.Size(23, 22)
		Me.tbTopRedo.ToolTipText = "Làm lại"
		'
		'ToolStripSeparator6
		'
		Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
		Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
		'
		'tbTopPan
		'
		Me.tbTopPan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopPan.Image = CType(resources.GetObject("tbTopPan.Image"), System.Drawing.Image)
		Me.tbTopPan.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopPan.Name = "tbTopPan"
		Me.tbTopPan.Size = New System.Drawing.Size(23, 22)
		Me.tbTopPan.ToolTipText = "Di chuyển"
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
		'
		'tbTopZoom
		'
		Me.tbTopZoom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopZoom.Image = CType(resources.GetObject("tbTopZoom.Image"), System.Drawing.Image)
		Me.tbTopZoom.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopZoom.Name = "tbTopZoom"
		Me.tbTopZoom.Size = New System.Drawing.Size(23, 22)
		Me.tbTopZoom.ToolTipText = "Thu, phóng"
		'
		'tbTopZoomIn
		'
		Me.tbTopZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopZoomIn.Image = CType(resources.GetObject("tbTopZoomIn.Image"), System.Drawing.Image)
		Me.tbTopZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopZoomIn.Name = "tbTopZoomIn"
		Me.tbTopZoomIn.Size = New System.Drawing.Size(23, 22)
		Me.tbTopZoomIn.ToolTipText = "Phóng to"
		'
		'tbTopZoomOut
		'
		Me.tbTopZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopZoomOut.Image = CType(resources.GetObject("tbTopZoomOut.Image"), System.Drawing.Image)
		Me.tbTopZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopZoomOut.Name = "tbTopZoomOut"
		Me.tbTopZoomOut.Size = New System.Drawing.Size(23, 22)
		Me.tbTopZoomOut.ToolTipText = "Thu nhỏ"
		'
		'tbTopZoomW
		'
		Me.tbTopZoomW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopZoomW.Image = CType(resources.GetObject("tbTopZoomW.Image"), System.Drawing.Image)
		Me.tbTopZoomW.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopZoomW.Name = "tbTopZoomW"
		Me.tbTopZoomW.Size = New System.Drawing.Size(23, 22)
		Me.tbTopZoomW.ToolTipText = "Phóng theo cửa sổ"
		'
		'tbTopZoomE
		'
		Me.tbTopZoomE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopZoomE.Image = CType(resources.GetObject("tbTopZoomE.Image"), System.Drawing.Image)
		Me.tbTopZoomE.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopZoomE.Name = "tbTopZoomE"
		Me.tbTopZoomE.Size = New System.Drawing.Size(23, 22)
		Me.tbTopZoomE.ToolTipText = "Phạm vi màn hình"
		'
		'tbTopZoomP
		'
		Me.tbTopZoomP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopZoomP.Image = CType(resources.GetObject("tbTopZoomP.Image"), System.Drawing.Image)
		Me.tbTopZoomP.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopZoomP.Name = "tbTopZoomP"
		Me.tbTopZoomP.Size = New System.Drawing.Size(23, 22)
		Me.tbTopZoomP.ToolTipText = "Hình vẽ trước"
		'
		'ToolStripSeparator7
		'
		Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
		Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
		'
		'tbProperties
		'
		Me.tbProperties.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbProperties.Image = CType(resources.GetObject("tbProperties.Image"), System.Drawing.Image)
		Me.tbProperties.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbProperties.Name = "tbProperties"
		Me.tbProperties.Size = New System.Drawing.Size(23, 22)
		Me.tbProperties.ToolTipText = "Thuộc tính"
		'
		'ToolStripButton3
		'
		Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
		Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton3.Name = "ToolStripButton3"
		Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
		'
		'tbXemnhanh
		'
		Me.tbXemnhanh.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.tbXemnhanh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbXemnhanh.Image = CType(resources.GetObject("tbXemnhanh.Image"), System.Drawing.Image)
		Me.tbXemnhanh.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbXemnhanh.Name = "tbXemnhanh"
		Me.tbXemnhanh.Size = New System.Drawing.Size(23, 22)
		Me.tbXemnhanh.ToolTipText = "Xem nhanh"
		'
		'ToolStripSeparator18
		'
		Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
		Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 25)
		'
		'tbTopPoints
		'
		Me.tbTopPoints.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopPoints.Image = CType(resources.GetObject("tbTopPoints.Image"), System.Drawing.Image)
		Me.tbTopPoints.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopPoints.Name = "tbTopPoints"
		Me.tbTopPoints.Size = New System.Drawing.Size(23, 22)
		Me.tbTopPoints.Text = "Xây dựng tập điểm bề mặt"
		Me.tbTopPoints.ToolTipText = "Xây dựng tập điểm bề mặt"
		'
		'tbTopTIN
		'
		Me.tbTopTIN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopTIN.Image = CType(resources.GetObject("tbTopTIN.Image"), System.Drawing.Image)
		Me.tbTopTIN.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopTIN.Name = "tbTopTIN"
		Me.tbTopTIN.Size = New System.Drawing.Size(23, 22)
		Me.tbTopTIN.Text = "Tạo lưới tam giác bề mặt"
		'
		'ToolStripSeparator19
		'
		Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
		Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 25)
		'
		'tbTopAddline
		'
		Me.tbTopAddline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopAddline.Enabled = False
		Me.tbTopAddline.Image = CType(resources.GetObject("tbTopAddline.Image"), System.Drawing.Image)
		Me.tbTopAddline.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopAddline.Name = "tbTopAddline"
		Me.tbTopAddline.Size = New System.Drawing.Size(23, 22)
		Me.tbTopAddline.Text = "Thêm cạnh tam giác bề mặt"
		'
		'tbTopDelline
		'
		Me.tbTopDelline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopDelline.Enabled = False
		Me.tbTopDelline.Image = CType(resources.GetObject("tbTopDelline.Image"), System.Drawing.Image)
		Me.tbTopDelline.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopDelline.Name = "tbTopDelline"
		Me.tbTopDelline.Size = New System.Drawing.Size(23, 22)
		Me.tbTopDelline.Text = "Xóa cạnh tam giác bề mặt"
		'
		'tbTopFlipface
		'
		Me.tbTopFlipface.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopFlipface.Enabled = False
		Me.tbTopFlipface.Image = CType(resources.GetObject("tbTopFlipface.Image"), System.Drawing.Image)
		Me.tbTopFlipface.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopFlipface.Name = "tbTopFlipface"
		Me.tbTopFlipface.Size = New System.Drawing.Size(23, 22)
		Me.tbTopFlipface.Text = "Lật cạnh tam giác bề mặt"
		'
		'ToolStripButton6
		'
		Me.ToolStripButton6.Name = "ToolStripButton6"
		Me.ToolStripButton6.Size = New System.Drawing.Size(6, 25)
		'
		'tbTopAddPoint
		'
		Me.tbTopAddPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopAddPoint.Enabled = False
		Me.tbTopAddPoint.Image = CType(resources.GetObject("tbTopAddPoint.Image"), System.Drawing.Image)
		Me.tbTopAddPoint.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopAddPoint.Name = "tbTopAddPoint"
		Me.tbTopAddPoint.Size = New System.Drawing.Size(23, 22)
		Me.tbTopAddPoint.Text = "Thêm điểm mô hình"
		'
		'tbTopDelPoint
		'
		Me.tbTopDelPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopDelPoint.Enabled = False
		Me.tbTopDelPoint.Image = CType(resources.GetObject("tbTopDelPoint.Image"), System.Drawing.Image)
		Me.tbTopDelPoint.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopDelPoint.Name = "tbTopDelPoint"
		Me.tbTopDelPoint.Size = New System.Drawing.Size(23, 22)
		Me.tbTopDelPoint.Text = "Xóa điểm mô hình"
		'
		'tbTopEditPoint
		'
		Me.tbTopEditPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopEditPoint.Enabled = False
		Me.tbTopEditPoint.Image = CType(resources.GetObject("tbTopEditPoint.Image"), System.Drawing.Image)
		Me.tbTopEditPoint.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopEditPoint.Name = "tbTopEditPoint"
		Me.tbTopEditPoint.Size = New System.Drawing.Size(23, 22)
		Me.tbTopEditPoint.Text = "Sửa điểm mô hình"
		'
		'ToolStripSeparator20
		'
		Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
		Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 25)
		'
		'tbTopBreakline
		'
		Me.tbTopBreakline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopBreakline.Enabled = False
		Me.tbTopBreakline.Image = CType(resources.GetObject("tbTopBreakline.Image"), System.Drawing.Image)
		Me.tbTopBreakline.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopBreakline.Name = "tbTopBreakline"
		Me.tbTopBreakline.Size = New System.Drawing.Size(23, 22)
		Me.tbTopBreakline.Text = "Thêm đường đứt"
		'
		'tbTopBound
		'
		Me.tbTopBound.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopBound.Enabled = False
		Me.tbTopBound.Image = CType(resources.GetObject("tbTopBound.Image"), System.Drawing.Image)
		Me.tbTopBound.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopBound.Name = "tbTopBound"
		Me.tbTopBound.Size = New System.Drawing.Size(23, 22)
		Me.tbTopBound.Text = "Thêm đường bao"
		'
		'ToolStripSeparator21
		'
		Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
		Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 25)
		'
		'tbTopContou
		'
		Me.tbTopContou.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbTopContou.Enabled = False
		Me.tbTopContou.Image = CType(resources.GetObject("tbTopContou.Image"), System.Drawing.Image)
		Me.tbTopContou.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbTopContou.Name = "tbTopContou"
		Me.tbTopContou.Size = New System.Drawing.Size(23, 22)
		Me.tbTopContou.Text = "Vẽ đường đồng mức"
		'
		'ToolStripSeparator26
		'
		Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
		Me.ToolStripSeparator26.Size = New System.Drawing.Size(6, 25)
		'
		'ToolStripButton1
		'
		Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
		Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton1.Name = "ToolStripButton1"
		Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton1.Text = "ToolStripButton1"
		'
		'Draw
		'
		Me.Draw.Enabled = True
		Me.Draw.Location = New System.Drawing.Point(62, 74)
		Me.Draw.Name = "Draw"
		Me.Draw.OcxState = CType(resources.GetObject("Draw.OcxState"), System.Windows.Forms.AxHost.State)
		Me.Draw.Size = New System.Drawing.Size(159, 20)
		Me.Draw.TabIndex = 0
		'
		'frmDrawing
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(901, 567)
		Me.Controls.Add(Me.tbToolBarTop)
		Me.Controls.Add(Me.tbInquiry)
		Me.Controls.Add(Me.tbDimension)
		Me.Controls.Add(Me.tbModify)
		Me.Controls.Add(Me.tbSnap)
		Me.Controls.Add(Me.tbDraw)
		Me.Controls.Add(Me.tbLayer)
		Me.Controls.Add(Me.sbStatusBar)
		Me.Controls.Add(Me.Draw)
		Me.Controls.Add(Me.tbLineType)
		Me.Controls.Add(Me.tbLineWeight)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 24)
		Me.Name = "frmDrawing"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
		Me.Text = " "
		Me.tbLayer.ResumeLayout(false)
		Me.tbLayer.PerformLayout
		Me.tbLineType.ResumeLayout(false)
		Me.tbLineType.PerformLayout
		Me.tbLineWeight.ResumeLayout(false)
		Me.tbLineWeight.PerformLayout
		Me.MainMenu1.ResumeLayout(false)
		Me.MainMenu1.PerformLayout
		Me.sbStatusBar.ResumeLayout(false)
		Me.sbStatusBar.PerformLayout
		Me.tbDraw.ResumeLayout(false)
		Me.tbDraw.PerformLayout
		Me.tbSnap.ResumeLayout(false)
		Me.tbSnap.PerformLayout
		Me.tbModify.ResumeLayout(false)
		Me.tbModify.PerformLayout
		Me.tbDimension.ResumeLayout(false)
		Me.tbDimension.PerformLayout
		Me.tbInquiry.ResumeLayout(false)
		Me.tbInquiry.PerformLayout
		Me.tbToolBarTop.ResumeLayout(false)
		Me.tbToolBarTop.PerformLayout
		CType(Me.Draw,System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
#End Region 
End Class
