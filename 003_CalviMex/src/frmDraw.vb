''' <summary>
''' Drawing form: the designer places two grids and a button, while the VeCAD drawing, its window,
''' command line and toolbar combo boxes are created in code on Load.
''' </summary>
Public Class frmDraw

    ''' <summary>
    ''' Kept as Long but narrowed with CInt at each engine call, whose handle parameters are Int32.
    ''' Both stay zero until Load has run.
    ''' </summary>
    Public hDwg As Long, hVecWnd As Long

    ''' <summary>
    ''' Steps run in a fixed order: the drawing must exist before CadWndCreate receives its handle,
    ''' and CadExecute needs both handles, so it runs last. Every engine control here is parented to
    ''' this form's window handle.
    ''' </summary>
    Private Sub Draw_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'VecAd Initialization
        '---------------------

        'Register : Ativacao do produto 
        'CadRegistration(pCode as Short)
        '--------------------------------
        CadRegistration(0) 'utilizar código necessário para ativação

        'Setting Accelerator default
        'CadAccelSetDefault()
        '----------------------------
        CadAccelSetDefault()

        'Recent Information 
        'CadRecentLoad(pFileName as String)
        '-----------------------------------
        CadRecentLoad(My.Application.Info.DirectoryPath & "\recent.txt")

        'Setting show map cross 
        'CadSetShowCross(pShowCross as Short) -> 1 : Cross 유 , 0 : Cross 무
        CadSetShowCross(1)

        'Setting to show System Cursor
        'CadSetShowSysCursor (pShowSysCursor as Short ) -> 0 : System Cursor 유 , 1 : System Cursor 무 
        CadSetShowSysCursor(0)

        'Upper toolbar creation
        '------------------------

        'CadCboxCreate(pId as Int32, pHParent as Int32, pX as Int32, pY as Int32, pWidth as Int32, pHeight as Int32, pStyle as Int32 )
        'bcbor0: 레이어관련 툴박스 
        CadCboxCreate(101, Me.Handle.ToInt32, 56, 50, 185, 22, 200)
        'bcbor1: 링크 관련 툴박스 
        CadCboxCreate(102, Me.Handle.ToInt32, 254, 50, 142, 22, 200)
        'bcbor2: Model/Sheet Model Sheet 토글 콤보박스 
        CadCboxCreate(103, Me.Handle.ToInt32, 422, 50, 178, 22, 200)
        'bcbors: ScaleList 콤보박스 
        CadCboxCreate(104, Me.Handle.ToInt32, 626, 50, 100, 22, 200)
        'bcborx: Text Box 
        CadCboxCreate(105, Me.Handle.ToInt32, 732, 50, 100, 22, 200)

        'Drawing Window Creation
        'CadCreate ( ) -> Drawing Handle  
        'CadWndCreate (hDwg as Int32, hPWnd as Int32, pAlign as Int32, pX as Int32, pY as Int32, pWidth as Int32, pHeight as Int32 ) -> Drawing Window Handle 
        '------------------------------------------------------------------------------------------------------------------------------------------------------
        'Creacao do documento DWG 
        hDwg = CadCreate()
        'Creacao de Window de Desenho
        hVecWnd = CadWndCreate(CInt(hDwg), Me.Handle.ToInt32, 3, 10, 100, 500, 300)

        'CadCWCreate(ByVal hPWnd As Int32, ByVal L As Int32, ByVal T As Int32, ByVal W As Int32, ByVal H As Int32) As Int32
        CadCWCreate(Me.Handle.ToInt32, 0, 400, 1000, 50)

        'CadExecute(ByVal hDwg As Int32, ByVal hVecWnd As Int32, ByVal pCode As Int32) As Int32
        CadExecute(CInt(hDwg), CInt(hVecWnd), 914)


    End Sub

    Private Sub Draw_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If hVecWnd <> 0 Then
            CadWndDelete(CInt(hVecWnd))
            hVecWnd = 0
        End If
        If hDwg <> 0 Then
            CadDelete(CInt(hDwg))
            hDwg = 0
        End If
    End Sub

    Private Sub Grid1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

    End Sub

    Private Sub Grid1_CellMouseDown(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Grid1.CellMouseDown

    End Sub


End Class
