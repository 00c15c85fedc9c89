''' <summary>
''' Work order status (WorkOrder.WorkOrderStatusNo). A closed work order (3) takes no more material
''' releases or results, as BrowseForm's WorkOrderNotClosed list leaves it out.
''' </summary>
Public Enum WorkOrderStatusTypes As Byte
    Closed = 3
End Enum
