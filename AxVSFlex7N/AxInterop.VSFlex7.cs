/*
 * Declares the handler signatures for a grid control's events, one public delegate per event, each
 * taking the raising object and an argument object of a type named after that event. Code that
 * raises or subscribes to an event must use the matching delegate, so the argument type fixes what
 * data passes between them. The events include paired Before and After notices, keyboard and mouse
 * input, editing, drawing, paging, sorting and drag-and-drop. Warning 1591, which reports publicly
 * visible members without XML documentation comments, is turned off for the whole namespace and
 * turned back on after it.
 */
#pragma warning disable 1591

namespace AxVSFlex7N {
    
    /// <summary>
    /// Every delegate here is a sealed type derived from MulticastDelegate, so several handlers can
    /// be combined on one event with +=. They run in the order they were added, and an exception
    /// thrown by one keeps the later ones from running.
    /// </summary>
    public delegate void _IVSFlexGridEvents_AfterCollapseEventHandler(object sender, _IVSFlexGridEvents_AfterCollapseEvent e);
    
    
    /// <summary>
    /// The sender parameter is typed object, so a handler that needs the control itself must cast
    /// it. Handler methods must return void and take exactly these two parameters, give or take
    /// compatible parameter types.
    /// </summary>
    public delegate void _IVSFlexGridEvents_AfterEditEventHandler(object sender, _IVSFlexGridEvents_AfterEditEvent e);
    
    
    public delegate void _IVSFlexGridEvents_AfterMoveColumnEventHandler(object sender, _IVSFlexGridEvents_AfterMoveColumnEvent e);
    
    
    public delegate void _IVSFlexGridEvents_AfterMoveRowEventHandler(object sender, _IVSFlexGridEvents_AfterMoveRowEvent e);
    
    
    public delegate void _IVSFlexGridEvents_AfterRowColChangeEventHandler(object sender, _IVSFlexGridEvents_AfterRowColChangeEvent e);
    
    
    public delegate void _IVSFlexGridEvents_AfterScrollEventHandler(object sender, _IVSFlexGridEvents_AfterScrollEvent e);
    
    
    public delegate void _IVSFlexGridEvents_AfterSelChangeEventHandler(object sender, _IVSFlexGridEvents_AfterSelChangeEvent e);
    
    
    public delegate void _IVSFlexGridEvents_AfterSortEventHandler(object sender, _IVSFlexGridEvents_AfterSortEvent e);
    
    
    public delegate void _IVSFlexGridEvents_AfterUserResizeEventHandler(object sender, _IVSFlexGridEvents_AfterUserResizeEvent e);
    
    
    /// <summary>
    /// Collapse, move column, move row, row and column change, scroll, selection change, sort and
    /// user resize each have both a Before and an After delegate. A subscriber can attach separate
    /// handlers on either side of the same action.
    /// </summary>
    public delegate void _IVSFlexGridEvents_BeforeCollapseEventHandler(object sender, _IVSFlexGridEvents_BeforeCollapseEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforeDataRefreshEventHandler(object sender, _IVSFlexGridEvents_BeforeDataRefreshEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforeEditEventHandler(object sender, _IVSFlexGridEvents_BeforeEditEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforeMouseDownEventHandler(object sender, _IVSFlexGridEvents_BeforeMouseDownEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforeMoveColumnEventHandler(object sender, _IVSFlexGridEvents_BeforeMoveColumnEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforeMoveRowEventHandler(object sender, _IVSFlexGridEvents_BeforeMoveRowEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforePageBreakEventHandler(object sender, _IVSFlexGridEvents_BeforePageBreakEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforeRowColChangeEventHandler(object sender, _IVSFlexGridEvents_BeforeRowColChangeEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforeScrollEventHandler(object sender, _IVSFlexGridEvents_BeforeScrollEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforeScrollTipEventHandler(object sender, _IVSFlexGridEvents_BeforeScrollTipEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforeSelChangeEventHandler(object sender, _IVSFlexGridEvents_BeforeSelChangeEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforeSortEventHandler(object sender, _IVSFlexGridEvents_BeforeSortEvent e);
    
    
    public delegate void _IVSFlexGridEvents_BeforeUserResizeEventHandler(object sender, _IVSFlexGridEvents_BeforeUserResizeEvent e);
    
    
    public delegate void _IVSFlexGridEvents_CellButtonClickEventHandler(object sender, _IVSFlexGridEvents_CellButtonClickEvent e);
    
    
    public delegate void _IVSFlexGridEvents_CellChangedEventHandler(object sender, _IVSFlexGridEvents_CellChangedEvent e);
    
    
    /// <summary>
    /// Like every delegate in this namespace, this one returns void. Any result a handler produces,
    /// such as the outcome of a comparison, can only travel back through members of the argument
    /// object.
    /// </summary>
    public delegate void _IVSFlexGridEvents_CompareEventHandler(object sender, _IVSFlexGridEvents_CompareEvent e);
    
    
    public delegate void _IVSFlexGridEvents_DrawCellEventHandler(object sender, _IVSFlexGridEvents_DrawCellEvent e);
    
    
    public delegate void _IVSFlexGridEvents_ErrorEventHandler(object sender, _IVSFlexGridEvents_ErrorEvent e);
    
    
    public delegate void _IVSFlexGridEvents_FilterDataEventHandler(object sender, _IVSFlexGridEvents_FilterDataEvent e);
    
    
    public delegate void _IVSFlexGridEvents_GetHeaderRowEventHandler(object sender, _IVSFlexGridEvents_GetHeaderRowEvent e);
    
    
    /// <summary>
    /// Keyboard input has two sets of delegates: KeyDown, KeyPress and KeyUp, plus KeyDownEdit,
    /// KeyPressEdit and KeyUpEdit. Handlers for the two sets are subscribed independently and do
    /// not share an argument type.
    /// </summary>
    public delegate void _IVSFlexGridEvents_KeyDownEditEventHandler(object sender, _IVSFlexGridEvents_KeyDownEditEvent e);
    
    
    public delegate void _IVSFlexGridEvents_KeyDownEventHandler(object sender, _IVSFlexGridEvents_KeyDownEvent e);
    
    
    public delegate void _IVSFlexGridEvents_KeyPressEditEventHandler(object sender, _IVSFlexGridEvents_KeyPressEditEvent e);
    
    
    public delegate void _IVSFlexGridEvents_KeyPressEventHandler(object sender, _IVSFlexGridEvents_KeyPressEvent e);
    
    
    public delegate void _IVSFlexGridEvents_KeyUpEditEventHandler(object sender, _IVSFlexGridEvents_KeyUpEditEvent e);
    
    
    public delegate void _IVSFlexGridEvents_KeyUpEventHandler(object sender, _IVSFlexGridEvents_KeyUpEvent e);
    
    
    public delegate void _IVSFlexGridEvents_MouseDownEventHandler(object sender, _IVSFlexGridEvents_MouseDownEvent e);
    
    
    public delegate void _IVSFlexGridEvents_MouseMoveEventHandler(object sender, _IVSFlexGridEvents_MouseMoveEvent e);
    
    
    public delegate void _IVSFlexGridEvents_MouseUpEventHandler(object sender, _IVSFlexGridEvents_MouseUpEvent e);
    
    
    /// <summary>
    /// Seven delegates, from OLECompleteDrag through OLEStartDrag, cover the drag-and-drop events,
    /// each with its own argument type.
    /// </summary>
    public delegate void _IVSFlexGridEvents_OLECompleteDragEventHandler(object sender, _IVSFlexGridEvents_OLECompleteDragEvent e);
    
    
    public delegate void _IVSFlexGridEvents_OLEDragDropEventHandler(object sender, _IVSFlexGridEvents_OLEDragDropEvent e);
    
    
    public delegate void _IVSFlexGridEvents_OLEDragOverEventHandler(object sender, _IVSFlexGridEvents_OLEDragOverEvent e);
    
    
    public delegate void _IVSFlexGridEvents_OLEGiveFeedbackEventHandler(object sender, _IVSFlexGridEvents_OLEGiveFeedbackEvent e);
    
    
    public delegate void _IVSFlexGridEvents_OLESetCustomDataObjectEventHandler(object sender, _IVSFlexGridEvents_OLESetCustomDataObjectEvent e);
    
    
    public delegate void _IVSFlexGridEvents_OLESetDataEventHandler(object sender, _IVSFlexGridEvents_OLESetDataEvent e);
    
    
    public delegate void _IVSFlexGridEvents_OLEStartDragEventHandler(object sender, _IVSFlexGridEvents_OLEStartDragEvent e);
    
    
    public delegate void _IVSFlexGridEvents_SetupEditWindowEventHandler(object sender, _IVSFlexGridEvents_SetupEditWindowEvent e);
    
    
    public delegate void _IVSFlexGridEvents_StartEditEventHandler(object sender, _IVSFlexGridEvents_StartEditEvent e);
    
    
    public delegate void _IVSFlexGridEvents_StartPageEventHandler(object sender, _IVSFlexGridEvents_StartPageEvent e);
    
    
    /// <summary>
    /// The last declaration in the namespace. Like the others it is public, so it can be used from
    /// other assemblies, and it falls inside the region where warning 1591 is off.
    /// </summary>
    public delegate void _IVSFlexGridEvents_ValidateEditEventHandler(object sender, _IVSFlexGridEvents_ValidateEditEvent e);
}

#pragma warning restore 1591
