// The argument objects of the AxVecad events, one per _DVecadEvents_*EventHandler delegate (public fields, as the events fill them).
#pragma warning disable 1591

namespace AxVECAD_OCXLib {
    public class _DVecadEvents_CEntGetExtsEvent { public int hEnt; }
    public class _DVecadEvents_CEntGetGripEvent { public int hEnt; }
    public class _DVecadEvents_CEntGetNameEvent { public int hEnt; }
    public class _DVecadEvents_CEntGetPropsEvent { public int hEnt; }
    public class _DVecadEvents_CEntMirrorEvent { public int hEnt; }
    public class _DVecadEvents_CEntMoveEvent { public int hEnt; }
    public class _DVecadEvents_CEntMoveGripEvent { public int hEnt; }
    public class _DVecadEvents_CEntNumGripsEvent { public int hEnt; }
    public class _DVecadEvents_CEntPutPropEvent { public int hEnt; }
    public class _DVecadEvents_CEntRotateEvent { public int hEnt; }
    public class _DVecadEvents_CEntScaleEvent { public int hEnt; }
    public class _DVecadEvents_CmdFinishEvent { public int command; }
    public class _DVecadEvents_CmdLBDownEvent { public double xdwg, ydwg; }
    public class _DVecadEvents_CmdStartEvent { public int command; }
    public class _DVecadEvents_DistanceEvent { public double dist; }
    public class _DVecadEvents_DrawImageEvent { public int hEnt; }
    public class _DVecadEvents_EngraveEvent { public int hEnt; }
    public class _DVecadEvents_EntChangeEvent { public int hEnt; }
    public class _DVecadEvents_EntCopyEvent { public int hEnt; }
    public class _DVecadEvents_EntCreateEvent { public int hEnt; }
    public class _DVecadEvents_EntEraseEvent { public int hEnt; }
    public class _DVecadEvents_EntLoadEvent { public int hEnt; }
    public class _DVecadEvents_EntMoveEvent { public int hEnt; }
    public class _DVecadEvents_EntSelectEvent { public int hEnt, bSelect; }
    public class _DVecadEvents_ExecuteEvent { public int command; }
    public class _DVecadEvents_FontReplaceEvent { public string fontName; }
    public class _DVecadEvents_GripDragEvent { public int hEnt; }
    public class _DVecadEvents_GripMoveEvent { public int hEnt; }
    public class _DVecadEvents_KeyDownEvent { public int nChar, bShift, bCtrl; }
    public class _DVecadEvents_LoadSaveEvent { public int mode, step, percent; }
    public class _DVecadEvents_MouseDblClkEvent { public int button; public double xdwg, ydwg; }
    public class _DVecadEvents_MouseDownEvent { public int button; public double xdwg, ydwg; }
    public class _DVecadEvents_MouseMoveEvent { public double xdwg, ydwg, zdwg; }
    public class _DVecadEvents_MouseUpEvent { public int button; public double xdwg, ydwg; }
    public class _DVecadEvents_PaintEvent { public int hDC; }
    public class _DVecadEvents_PromptEvent { public string text; }
    public class _DVecadEvents_RegenEvent { public int step, percent; }
    public class _DVecadEvents_SaveDibEvent { public string fileName; }
    public class _DVecadEvents_SelPageEvent { public int page; }
    public class _DVecadEvents_ViewEvent { public int hView; }
}
