#pragma warning disable 1591

namespace AxVECAD_OCXLib {
    
    /// <summary>
    /// Like all C# delegates these are multicast: several handlers can be combined on one delegate
    /// value, and they run in the order they were added.
    /// </summary>
    public delegate void _DVecadEvents_CEntGetExtsEventHandler(object sender, _DVecadEvents_CEntGetExtsEvent e);
    
    public delegate void _DVecadEvents_CEntGetGripEventHandler(object sender, _DVecadEvents_CEntGetGripEvent e);
    
    public delegate void _DVecadEvents_CEntGetNameEventHandler(object sender, _DVecadEvents_CEntGetNameEvent e);
    
    public delegate void _DVecadEvents_CEntGetPropsEventHandler(object sender, _DVecadEvents_CEntGetPropsEvent e);
    
    public delegate void _DVecadEvents_CEntMirrorEventHandler(object sender, _DVecadEvents_CEntMirrorEvent e);
    
    public delegate void _DVecadEvents_CEntMoveEventHandler(object sender, _DVecadEvents_CEntMoveEvent e);
    
    public delegate void _DVecadEvents_CEntMoveGripEventHandler(object sender, _DVecadEvents_CEntMoveGripEvent e);
    
    public delegate void _DVecadEvents_CEntNumGripsEventHandler(object sender, _DVecadEvents_CEntNumGripsEvent e);
    
    public delegate void _DVecadEvents_CEntPutPropEventHandler(object sender, _DVecadEvents_CEntPutPropEvent e);
    
    public delegate void _DVecadEvents_CEntRotateEventHandler(object sender, _DVecadEvents_CEntRotateEvent e);
    
    public delegate void _DVecadEvents_CEntScaleEventHandler(object sender, _DVecadEvents_CEntScaleEvent e);
    
    /// <summary>
    /// Methods bind by signature, not by name. Any method taking (object,
    /// _DVecadEvents_CmdFinishEvent) can be attached here, but one taking a different event class
    /// cannot, however alike the names look.
    /// </summary>
    public delegate void _DVecadEvents_CmdFinishEventHandler(object sender, _DVecadEvents_CmdFinishEvent e);

    public delegate void _DVecadEvents_CmdLBDownEventHandler(object sender, _DVecadEvents_CmdLBDownEvent e);
    
    public delegate void _DVecadEvents_CmdStartEventHandler(object sender, _DVecadEvents_CmdStartEvent e);

    public delegate void _DVecadEvents_DistanceEventHandler(object sender, _DVecadEvents_DistanceEvent e);
    
    public delegate void _DVecadEvents_DrawImageEventHandler(object sender, _DVecadEvents_DrawImageEvent e);
    
    public delegate void _DVecadEvents_EngraveEventHandler(object sender, _DVecadEvents_EngraveEvent e);
    
    public delegate void _DVecadEvents_EntChangeEventHandler(object sender, _DVecadEvents_EntChangeEvent e);
    
    public delegate void _DVecadEvents_EntCopyEventHandler(object sender, _DVecadEvents_EntCopyEvent e);
    
    /// <summary>
    /// Because each delegate names a distinct argument class, one method cannot serve both
    /// EntCreate and EntErase through its exact types. A method whose second parameter is a shared
    /// base type, such as object, can still be converted to either delegate through parameter
    /// contravariance.
    /// </summary>
    public delegate void _DVecadEvents_EntCreateEventHandler(object sender, _DVecadEvents_EntCreateEvent e);
    
    public delegate void _DVecadEvents_EntEraseEventHandler(object sender, _DVecadEvents_EntEraseEvent e);
    
    public delegate void _DVecadEvents_EntLoadEventHandler(object sender, _DVecadEvents_EntLoadEvent e);
    
    public delegate void _DVecadEvents_EntMoveEventHandler(object sender, _DVecadEvents_EntMoveEvent e);
    
    public delegate void _DVecadEvents_EntSelectEventHandler(object sender, _DVecadEvents_EntSelectEvent e);
    
    public delegate void _DVecadEvents_ExecuteEventHandler(object sender, _DVecadEvents_ExecuteEvent e);
    
    public delegate void _DVecadEvents_FontReplaceEventHandler(object sender, _DVecadEvents_FontReplaceEvent e);
    
    public delegate void _DVecadEvents_GripDragEventHandler(object sender, _DVecadEvents_GripDragEvent e);

    public delegate void _DVecadEvents_GripMoveEventHandler(object sender, _DVecadEvents_GripMoveEvent e);
    
    public delegate void _DVecadEvents_KeyDownEventHandler(object sender, _DVecadEvents_KeyDownEvent e);
    
    public delegate void _DVecadEvents_LoadSaveEventHandler(object sender, _DVecadEvents_LoadSaveEvent e);

    public delegate void _DVecadEvents_MouseDblClkEventHandler(object sender, _DVecadEvents_MouseDblClkEvent e);
    
    /// <summary>
    /// Sender is typed object, so a handler that needs the raising instance must cast it, testing
    /// with is or as, since nothing in the signature fixes its type.
    /// </summary>
    public delegate void _DVecadEvents_MouseDownEventHandler(object sender, _DVecadEvents_MouseDownEvent e);
    
    public delegate void _DVecadEvents_MouseMoveEventHandler(object sender, _DVecadEvents_MouseMoveEvent e);
    
    public delegate void _DVecadEvents_MouseUpEventHandler(object sender, _DVecadEvents_MouseUpEvent e);
    
    public delegate void _DVecadEvents_PaintEventHandler(object sender, _DVecadEvents_PaintEvent e);
    
    public delegate void _DVecadEvents_PromptEventHandler(object sender, _DVecadEvents_PromptEvent e);
    
    public delegate void _DVecadEvents_RegenEventHandler(object sender, _DVecadEvents_RegenEvent e);
    
    public delegate void _DVecadEvents_SaveDibEventHandler(object sender, _DVecadEvents_SaveDibEvent e);

    public delegate void _DVecadEvents_SelPageEventHandler(object sender, _DVecadEvents_SelPageEvent e);

    /// <summary>
    /// A field or variable of any of these delegate types stays null until a method is assigned, so
    /// invoking it without a null check throws.
    /// </summary>
    public delegate void _DVecadEvents_ViewEventHandler(object sender, _DVecadEvents_ViewEvent e);
}
#pragma warning restore 1591
